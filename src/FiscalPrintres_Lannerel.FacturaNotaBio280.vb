' Two functions turn one sale into a series of short text commands, passed one at a time to
' SendCmdToLast. The order is customer and header lines, one command per grid row, the "3"
' command, an optional barcode, global discount and surcharge, trailer messages, and finally
' either "109" or BIO_MediosdePagos. BIO_280_Legal builds the invoice form. BIO_280_LegNotaCr
' builds the credit-note form, which adds reference lines, prefixes items with "d" and uses digit
' tax codes. Both start with BIO_Iniciopts, BIO_GetReadStatus and BIO_Checkflagf21, and share
' class state such as PFNerror, the Fis flags, DevTaxNameSTR, IdBsFormat and TotalWorkBs. A failed
' key send calls BIO_CancelTR and returns False; BIO_Closeport and True happen only when PFNerror
' is still False at the end.
Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' The grid in Obji is read by column index: 0 is multiplied by the price in 3, 1 and 2 build
    ''' the description, 5 picks the tax code, 7 holds warranty text, 10 serials, 16 the per-row
    ''' discount, and 18 and 19 the lot.
    ''' </summary>
    Friend Function BIO_280_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean
        ' The conversion runs before the Try, so an object that is not a DataGridView raises an
        ' exception to the caller instead of reaching the message-box handler.
        Dim DGV As System.Windows.Forms.DataGridView = Obji
        Dim tRate, LoSubt, montoItem As Double
        Dim TypeTax As Char
        Dim Ret As Boolean
        ' Both start at 0: Indice numbers the header lines i01, i02 and so on, while Indie numbers
        ' the trailer lines, which therefore start again at i01.
        Dim Indice, Indie As Short
        Dim Saleiva As Double
        Dim MaxStringSize As Integer = 40
        Dim gtr As String = ""

        BIO_Iniciopts()

        ' This line only sets PFNerror and never clears it, so a True flag left by an earlier job
        ' also leads to the cancel branch.
        If BIO_GetReadStatus() Then PFNerror = True
        BIO_Checkflagf21()
        Threading.Thread.Sleep(10)

        If PFNerror = True Then
            BIO_CancelTR()
            BIO_280_Legal = False
        Else
            Try
                Dim ReturnStr As String

                Dim tl As Integer = 40
                ' Comparing a String with Nothing in VB treats it like "", so an empty or null
                ' name or ID skips the whole customer block, including address and phone.
                If clinti <> Nothing And cii <> Nothing Then
                    ' The ID is cut to 30 characters; a failed ID or name send cancels the job at
                    ' once.
                    Ret = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_Legal = False
                        Exit Function
                    End If
                    ' The name field takes 27 characters (tl - 13), and the rest goes on the "i00"
                    ' line below.
                    Ret = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, tl - 13), 50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_Legal = False
                        Exit Function
                    End If
                    ' Characters 28 to 67 are sent in upper case, so a 50-character name gives 27
                    ' characters here and 23 on "i00". The result of this send is not checked.
                    If clinti.Length > tl - 13 Then


                        Ret = SendCmdToLast("i00" & Mid(UCase(clinti), tl - 13 + 1, tl), 50)

                    End If
                    ' Because Indice starts at 0, the first address line goes out as "i01". An
                    ' 85-character address fills i01 and i02 and drops its last 5 characters.
                    If diri <> Nothing Then
                        Indice += 1
                        Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left(diri, tl), 50)
                        ' A second address line holding characters 41 to 80 is sent only when the
                        ' address is longer than 40 characters.
                        If diri.Length > tl Then
                            Indice += 1
                            Ret = SendCmdToLast("i" & Format(Indice, "00") & Mid(diri, tl + 1, tl), 50)
                        End If
                    End If
                    If tili <> Nothing Then
                        Indice += 1
                        ' "Tlf: " counts toward the 40-character limit, leaving 35 characters for
                        ' the number.
                        Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, tl), 50)
                    End If
                End If
                Dim linea34 As String = ""
                ' For order 1234 this gives "Pedido: 1234" plus two spaces. The vendor part adds
                ' at most 21 characters (tl - 19). A null vendedor makes .Length throw, which the
                ' Catch turns into a cancelled job.
                linea34 = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "
                If vendedor.Length > 2 Then
                    linea34 &= Microsoft.VisualBasic.Left("Vend: " & vendedor, tl - 19)
                End If
                ' Unlike the customer block, this order and vendor line is sent on every run that
                ' gets this far.
                Indice += 1
                Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left(linea34, tl), 50)
                linea34 = ""
                ' The box count is cut to 15 characters plus a space, and transport gets the
                ' remaining 24 (tl - 16). Null and empty values are treated alike.
                If CajasBul <> Nothing Then
                    linea34 = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & " "
                End If
                If Transporte <> "" Then
                    linea34 &= Microsoft.VisualBasic.Left("Transp: " & Transporte, tl - 16)
                End If
                ' The line is sent only when box count or transport produced text; with neither,
                ' linea34 is still "".
                If linea34.Length > 1 Then
                    Indice += 1
                    Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left(linea34, tl), 50)
                End If
                ' While at most 8 header numbers are used, one more number is taken and linea34 is
                ' sent under it. The sale-condition line then goes out under that same number:
                ' credit with FechaVence when Cond_pago is True, cash otherwise.
                If Indice < 9 Then
                    Indice += 1
                    Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left(linea34, tl), 50)
                    If Cond_pago Then
                        Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, tl), 50)
                    Else
                        Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left("VENTA DE CONTADO", tl), 50)
                    End If

                End If
                ' None of the header sends after the name check Ret, so only PFNerror can stop the
                ' job here, before any item.
                Threading.Thread.Sleep(50)
                If PFNerror = True Then
                    BIO_CancelTR()
                    BIO_280_Legal = False
                    Exit Function
                End If
                ' Each row becomes one item command, or one text line when its column-0 value is
                ' not positive. Its optional discount, second description line, lot, warranty and
                ' serial lines follow it.
                For i1 As Integer = 0 To DGV.Rows.Count - 1

                    ' The first character of the item command carries the tax code.
                    ' DevTaxNameSTR(0), (5) and any unmatched name give a space, (1) gives "!",
                    ' (2) a double quote, and (3) and (4) both give "#".
                    If DGV.Item(5, i1).Value = DevTaxNameSTR(0) Then
                        TypeTax = " "
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(1) Then
                        TypeTax = "!"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(2) Then
                        TypeTax = """"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(3) Then
                        TypeTax = "#"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(4) Then
                        TypeTax = "#"

                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(5) Then
                        TypeTax = " "
                    Else
                        TypeTax = " "
                    End If

                    ' A blank or non-numeric column 16 counts as 0, so no per-row discount is sent
                    ' for that row.
                    If IsNumeric(DGV.Item(16, i1).Value) Then
                        LoSubt = CDbl(DGV.Item(16, i1).Value)
                    Else
                        LoSubt = 0
                    End If

                    ' CDbl on an empty or non-numeric price throws, and the Catch then cancels the
                    ' whole job.
                    tRate = CDbl(DGV.Item(3, i1).Value)

                    ' montoItem is only used if this row's send fails, where it is stored in
                    ' TotalWorkBs.
                    montoItem = tRate * CDbl(DGV.Item(0, i1).Value)

                    Dim Linea1 As String = DGV.Item(2, i1).Value
                    If Fis1 = True Then
                        Linea1 = DGV.Item(1, i1).Value.ToString & "-" & DGV.Item(2, i1).Value
                    End If
                    ' Rows whose column 0 is zero or below are printed as plain "@" text without
                    ' price or tax. The discount, lot, warranty and serial steps below still run
                    ' for them.
                    If CDbl(DGV.Item(0, i1).Value) <= 0 Then
                        Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left(Linea1, MaxStringSize), 50)
                    Else
                        ' Both separators are stripped so only digits remain and the decimals are
                        ' implied by position. For example, 2.5 in column 0 becomes "00002.500"
                        ' and then "00002500", eight digits whichever decimal separator the
                        ' culture uses.
                        Dim pre As String = Replace(Replace(Format(tRate, IdBsFormat), ",", ""), ".", "")
                        Dim can As String = Replace(Replace(Format(CDbl(DGV.Item(0, i1).Value), "00000.000"), ",", ""), ".", "")
                        ' The parts are joined with no separators: tax character, price digits,
                        ' column-0 digits, then up to 40 characters of the description after
                        ' ReemP.
                        Dim con As String = TypeTax & pre & can & Microsoft.VisualBasic.Left(ReemP(Linea1), MaxStringSize)
                        Dim count As Integer = 0
                        ' The loop neither resends nor changes Ret. After a successful send it
                        ' ends after one 20 ms pause; after a failed one it waits 30 pauses (about
                        ' 600 ms) and enters the cancel branch.
                        Ret = SendCmdToLast(con, 50)
                        Do
                            Threading.Thread.Sleep(20)
                            count += 1
                        Loop Until Ret = True Or count = 30
                        If (count >= 30) And (Not Ret) Then
                            ' The failing row's price times column 0 is kept in TotalWorkBs before
                            ' the status read and the cancel; the status result itself is not
                            ' used.
                            TotalWorkBs = montoItem
                            BIO_GetReadStatus()
                            BIO_CancelTR()
                            BIO_280_Legal = False
                            Exit Function
                        End If
                    End If
                    ' The discount follows the row it belongs to. Unlike the description and lot
                    ' lines, a failed send here cancels the job.
                    If LoSubt > 0 Then
                        ' The line amount gets at least two integer digits and two decimals (5
                        ' becomes "05.00"). Both separators are removed afterwards.
                        Dim MontoLinea As String = Format(CDbl(LoSubt), "00.00")
                        Ret = SendCmdToLast("p-" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                        Threading.Thread.Sleep(50)
                        If Not Ret Then
                            BIO_CancelTR()
                            BIO_280_Legal = False
                            Exit Function
                        End If
                    End If
                    ' With Fis3, characters 41 to 80 of the description as built, without ReemP,
                    ' go on an extra text line; anything past 80 characters is not printed.
                    If Fis3 = True And Linea1.Length > MaxStringSize Then
                        Ret = SendCmdToLast("@" & Mid(Linea1, MaxStringSize + 1, MaxStringSize), 50)
                    End If

                    ' CStr of a null cell gives "", so both lot cells must hold text; the combined
                    ' line is cut to 40 characters.
                    If Fis7 = True And CStr(DGV.Item(18, i1).Value) <> "" And CStr(DGV.Item(19, i1).Value) <> "" Then
                        Dim lolo As String = "Lote # " & DGV.Item(18, i1).Value & "-" & DGV.Item(19, i1).Value

                        Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left(lolo, MaxStringSize), 50)
                    End If
                    ' Only the warranty text is cut to 40, so with the "@ Garantia: " prefix the
                    ' command can reach 52 characters.
                    If Fis2 = True And Not DGV.Item(7, i1).Value = Nothing Then

                        Ret = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(DGV.Item(7, i1).Value, MaxStringSize), 50)
                    End If
                    'Seriales---------------------------------------------------
                    If Trim(DGV.Item(10, i1).Value) <> Nothing And PREPARAsERIAL = False Then
                        ' The pieces run to UBound - 1, so the text after the last "#" is never
                        ' printed. "A1#B2#" prints A1 and B2, while "A1#B2" prints only A1.
                        Dim spl2() As String = Split(DGV.Item(10, i1).Value, "#")

                        For ij As Integer = LBound(spl2) To UBound(spl2) - 1
                            Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & spl2(ij), MaxStringSize), 50)
                            Threading.Thread.Sleep(20)
                        Next
                    End If
                    'FIN
                Next

                ' Pieces 1 and 2 of the "|"-split coupon are printed and piece 0 is not. Fewer
                ' than three pieces throws, and the Catch cancels the job.
                If CuponDesc <> "" Then
                    Dim MiCupon() As String = Split(CuponDesc, "|")
                    Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left("*** DCTO " & MiCupon(1) & " - " & MiCupon(2) & " ***", MaxStringSize), 50)
                End If
                ' "3" follows the last item and comes before the barcode, global discount and
                ' surcharge; a failed send cancels the job.
                Ret = SendCmdToLast("3", 50)
                Threading.Thread.Sleep(50)
                If Not Ret Then
                    BIO_CancelTR()
                    BIO_280_Legal = False
                    Exit Function
                End If



                ' The barcode from BIO_CodigoBarra(PedNum, "y") is sent only when Fis5 and
                ' SIcodigobarra are both set and the returned text is not empty.
                If Fis5 = True Then
                    If SIcodigobarra = True Then
                        Dim ECB As String = BIO_CodigoBarra(PedNum, "y")
                        If ECB <> "" Then Ret = SendCmdToLast(ECB, 50)

                    End If
                End If
                ' The global discount uses the same "p-" digit encoding as the per-row discount,
                ' so 10 becomes "1000". prRec is sent the same way with "p+", and a failed send of
                ' either cancels the job.
                If prdes > 0 Then
                    Dim MontoLinea As String = Format(prdes, "00.00")
                    Ret = SendCmdToLast("p-" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                    Threading.Thread.Sleep(50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_Legal = False
                        Exit Function
                    End If
                End If
                If prRec > 0 Then
                    Dim MontoLinea As String = Format(prRec, "00.00")
                    Ret = SendCmdToLast("p+" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                    Threading.Thread.Sleep(50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_Legal = False
                        Exit Function
                    End If

                End If


                ' Trailer lines are numbered by Indie from 01, independent of Indice. A null
                ' mensajeNuevo throws on .Length and ends in the Catch.
                If mensajeNuevo.Length > 2 Then

                    Indie += 1
                    Ret = SendCmdToLast("i" & Format(Indie, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, tl), 50)
                End If
                ' FisMsgDynamic comes from class state, not from a parameter, and can fill up to
                ' two trailer lines.
                If FisMsgDynamic.Length > 2 Then

                    Indie += 1
                    Ret = SendCmdToLast("i" & Format(Indie, "00") & Microsoft.VisualBasic.Left(FisMsgDynamic.ToString, tl), 50)
                    ' Characters 41 to 80 of the dynamic message are sent only when it is longer
                    ' than 40 characters.
                    If FisMsgDynamic.Length > tl Then

                        Indie += 1
                        Ret = SendCmdToLast("i" & Format(Indie, "00") & Mid(FisMsgDynamic.ToString, tl + 1, tl), 50)
                    End If
                End If
                ' With Fis8, the text from ColetillaTasaCambioFiscal(MontoApagar, 0) is added as
                ' one more trailer line, cut to 40 characters.
                If Fis8 Then
                    Indie += 1

                    Ret = SendCmdToLast("i" & Format(Indie, "00") & Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), tl), 50)

                End If
                ' Credit sales send "109" instead of payment details, and cash sales pass the paid
                ' amounts to BIO_MediosdePagos. Neither result is checked here, so only PFNerror
                ' decides the outcome.
                If Cond_pago = True Then
                    Ret = SendCmdToLast("109", 50)
                    Threading.Thread.Sleep(50)
                Else
                    Ret = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                    Threading.Thread.Sleep(50)
                End If

                ' When PFNerror is set, the job is cancelled only if BIO_GetReadStatus returns
                ' True; otherwise the function just returns False.
                If PFNerror = False Then

                    BIO_Closeport()
                    BIO_280_Legal = True
                Else
                    If BIO_GetReadStatus() Then
                        BIO_CancelTR()
                        BIO_280_Legal = False
                    Else

                        BIO_280_Legal = False
                    End If
                End If
            Catch ex As Exception
                ' Any exception inside the Try ends here: the user sees the message, the job is
                ' cancelled, and PFNerror is left True.
                MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                BIO_280_Legal = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Credit-note form of BIO_280_Legal, taking serialprt1 in place of CuponDesc. Customer lines
    ''' are always sent, followed by three reference lines. Items carry "d" and digit tax codes. No
    ''' order, vendor, sale-condition, coupon, dynamic-message or exchange-rate lines are sent, and
    ''' a failed payment step cancels the job.
    ''' </summary>
    Friend Function BIO_280_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        Dim DGV As System.Windows.Forms.DataGridView = Obji
        Dim tRate, LoSubt, montoItem As Double
        Dim TypeTax As Char
        Dim Ret As Boolean
        Dim Indice, Indie As Short
        Dim Saleiva As Double
        Dim MaxStringSize As Integer = 40
        ' gtr is prepended to every item command, so each row here starts with "d" before its tax
        ' digit.
        Dim gtr As String = "d"

        BIO_Iniciopts()

        If BIO_GetReadStatus() Then PFNerror = True
        BIO_Checkflagf21()
        Threading.Thread.Sleep(10)

        If PFNerror = True Then
            BIO_CancelTR()
            BIO_280_LegNotaCr = False
        Else
            Try
                Dim ReturnStr As String

                Dim tl As Integer = 40
                ' Empty or null name and ID become "No Aplica", so the "iS*" and "iR*" lines are
                ' always sent. The name goes first here, the reverse of the invoice order.
                If clinti = "" Then
                    clinti = "No Aplica"
                End If
                If cii = "" Then
                    cii = "No Aplica"
                End If

                Ret = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, tl - 13), 50)
                If Not Ret Then
                    BIO_CancelTR()
                    BIO_280_LegNotaCr = False
                    Exit Function
                End If

                Ret = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
                If Not Ret Then
                    BIO_CancelTR()
                    BIO_280_LegNotaCr = False
                    Exit Function
                End If
                If serialprt1 = "" Then
                    serialprt1 = "No Aplica"
                End If
                ' For the three reference lines a failed send only sets PFNerror; the cancel
                ' happens later, after address and phone. nota1 is cut to 15 characters and
                ' serialprt1 to 32.
                Ret = SendCmdToLast("iF*" & Microsoft.VisualBasic.Left(nota1, 15), 50)

                If Not Ret Then
                    PFNerror = True
                End If
                Ret = SendCmdToLast("iI*" & Microsoft.VisualBasic.Left(serialprt1, 32), 50)

                If Not Ret Then
                    PFNerror = True
                End If
                ' nota2 is reduced to its first 6 and last 2 characters, so "ABCDEFGHIJ" becomes
                ' "ABCDEFIJ". With fewer than 8 characters the parts overlap: "ABCDEFG" gives
                ' "ABCDEFFG".
                Ret = SendCmdToLast("iD*" & Microsoft.VisualBasic.Left(nota2, 6) & Microsoft.VisualBasic.Right(nota2, 2), 50)

                If Not Ret Then
                    PFNerror = True
                End If
                ' Address and phone are numbered from i01 as in the invoice; Indice is not used
                ' after the phone.
                If diri <> Nothing Then
                    Indice += 1
                    Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left(diri, tl), 50)
                    If diri.Length > tl Then
                        Indice += 1
                        Ret = SendCmdToLast("i" & Format(Indice, "00") & Mid(diri, tl + 1, tl), 50)
                    End If
                End If


                If tili <> Nothing Then
                    Indice += 1
                    Ret = SendCmdToLast("i" & Format(Indice, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, tl), 50)
                End If
                Threading.Thread.Sleep(50)
                ' This check is where a failed reference line stops the job, before any item is
                ' sent.
                If PFNerror = True Then
                    BIO_CancelTR()
                    BIO_280_LegNotaCr = False
                    Exit Function
                End If

                For i1 As Integer = 0 To DGV.Rows.Count - 1

                    ' Tax codes here are digits: (0), (5) and unmatched names give "0", (1) gives
                    ' "1", (2) gives "2", and (3) and (4) both give "3".
                    If DGV.Item(5, i1).Value = DevTaxNameSTR(0) Then
                        TypeTax = "0"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(1) Then
                        TypeTax = "1"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(2) Then
                        TypeTax = "2"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(3) Then
                        TypeTax = "3"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(4) Then
                        TypeTax = "3"
                    ElseIf DGV.Item(5, i1).Value = DevTaxNameSTR(5) Then
                        TypeTax = "0"
                    Else
                        TypeTax = "0"
                    End If

                    If IsNumeric(DGV.Item(16, i1).Value) Then
                        LoSubt = CDbl(DGV.Item(16, i1).Value)
                    Else
                        LoSubt = 0
                    End If

                    tRate = CDbl(DGV.Item(3, i1).Value)

                    montoItem = tRate * CDbl(DGV.Item(0, i1).Value)

                    Dim Linea1 As String = DGV.Item(2, i1).Value
                    If Fis1 = True Then
                        Linea1 = DGV.Item(1, i1).Value.ToString & "-" & DGV.Item(2, i1).Value
                    End If

                    ' Rows whose column 0 is zero or below send no item command here. Their
                    ' discount, extra description, lot, warranty and serial lines below are still
                    ' sent.
                    If CDbl(DGV.Item(0, i1).Value) <= 0 Then


                    Else

                        Dim Prec As String = Replace(Replace(Format(tRate, IdBsFormat), ",", ""), ".", "")
                        Dim Can As String = Replace(Replace(Format(CDbl(DGV.Item(0, i1).Value), "00000.000"), ",", ""), ".", "")
                        ' For example, a row with tax name DevTaxNameSTR(1) starts with "d1",
                        ' followed by the price digits, the eight column-0 digits and the
                        ' description.
                        Dim Concadena As String = gtr & TypeTax & Prec & Can & Microsoft.VisualBasic.Left(ReemP(Linea1), MaxStringSize)
                        Dim count As Integer = 0
                        Ret = SendCmdToLast(Concadena, 50)
                        Do
                            Threading.Thread.Sleep(20)
                            count += 1
                        Loop Until Ret = True Or count = 30
                        ' As in the invoice, the wait loop does not resend; a failed item is
                        ' cancelled after about 600 ms, with its amount kept in TotalWorkBs.
                        If (count >= 30) And (Not Ret) Then
                            TotalWorkBs = montoItem
                            BIO_GetReadStatus()
                            BIO_CancelTR()
                            BIO_280_LegNotaCr = False
                            Exit Function
                        End If
                    End If
                    If LoSubt > 0 Then
                        Dim MontoLinea As String = Format(CDbl(LoSubt), "00.00")
                        Ret = SendCmdToLast("p-" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                        Threading.Thread.Sleep(50)
                        If Not Ret Then
                            BIO_CancelTR()
                            BIO_280_LegNotaCr = False
                            Exit Function
                        End If
                    End If
                    If Fis3 = True And Linea1.Length > MaxStringSize Then
                        Ret = SendCmdToLast("@" & Mid(Linea1, MaxStringSize + 1, MaxStringSize), 50)
                    End If

                    If Fis7 = True And CStr(DGV.Item(18, i1).Value) <> "" And CStr(DGV.Item(19, i1).Value) <> "" Then
                        Dim lolo As String = "Lote # " & DGV.Item(18, i1).Value & "-" & DGV.Item(19, i1).Value

                        Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left(lolo, MaxStringSize), 50)
                    End If
                    If Fis2 = True And Not DGV.Item(7, i1).Value = Nothing Then

                        Ret = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(DGV.Item(7, i1).Value, MaxStringSize), 50)
                    End If
                    'Seriales---------------------------------------------------
                    If Trim(DGV.Item(10, i1).Value) <> Nothing And PREPARAsERIAL = False Then
                        Dim spl2() As String = Split(DGV.Item(10, i1).Value, "#")

                        For ij As Integer = LBound(spl2) To UBound(spl2) - 1
                            Ret = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & spl2(ij), MaxStringSize), 50)
                            Threading.Thread.Sleep(20)
                        Next
                    End If
                    'FIN
                Next

                Ret = SendCmdToLast("3", 50)
                Threading.Thread.Sleep(50)
                If Not Ret Then
                    BIO_CancelTR()
                    BIO_280_LegNotaCr = False
                    Exit Function
                End If
                If Fis5 = True Then
                    If SIcodigobarra = True Then
                        Dim ECB As String = BIO_CodigoBarra(PedNum, "y")
                        If ECB <> "" Then Ret = SendCmdToLast(ECB, 50)

                    End If
                End If
                If prdes > 0 Then
                    Dim MontoLinea As String = Format(prdes, "00.00")
                    Ret = SendCmdToLast("p-" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                    Threading.Thread.Sleep(50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_LegNotaCr = False
                        Exit Function
                    End If
                End If
                If prRec > 0 Then
                    Dim MontoLinea As String = Format(prRec, "00.00")
                    Ret = SendCmdToLast("p+" & Replace(Replace(MontoLinea, ",", ""), ".", ""), 50)
                    Threading.Thread.Sleep(50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_LegNotaCr = False
                        Exit Function
                    End If

                End If
                ' This is the only trailer line in the credit note, numbered i01 by Indie.
                If mensajeNuevo.Length > 2 Then
                    Indie += 1
                    Ret = SendCmdToLast("i" & Format(Indie, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, tl), 50)
                End If

                ' Unlike the invoice, both the "109" send and BIO_MediosdePagos are checked here,
                ' and a failure cancels the job at once.
                If Cond_pago = True Then
                    Ret = SendCmdToLast("109", 50)
                    Threading.Thread.Sleep(50)
                    If Not Ret Then
                        BIO_CancelTR()
                        BIO_280_LegNotaCr = False
                        Exit Function
                    End If
                Else
                    If Not BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0) Then

                        BIO_CancelTR()
                        BIO_280_LegNotaCr = False
                        Exit Function
                    End If

                End If

                If PFNerror = False Then

                    BIO_Closeport()
                    BIO_280_LegNotaCr = True
                Else
                    ' The job is cancelled only when the status read returns True, but False is
                    ' returned either way.
                    If BIO_GetReadStatus() Then

                        BIO_CancelTR()

                    End If
                    BIO_280_LegNotaCr = False
                End If

            Catch ex As Exception
                MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                BIO_280_LegNotaCr = False
            End Try
        End If
    End Function


End Class
