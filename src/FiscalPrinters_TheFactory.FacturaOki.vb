' Prints one invoice on a fiscal printer by sending text commands through Impr_thfka.SendCmd,
' reading the line items from a DataGridView. The order is fixed: a status check, header lines for
' the client, order and patient, then item commands per grid row with their discount, lot and
' serial lines, then the "3" command, barcode, general discount or surcharge, a trailer message
' and the payment close. When a key send fails, the code calls BIO_CancelTR and returns False.
' PFNerror is shared state: it is read before, during and after printing, and set on an exception.
' SItamPapel picks one of two header layouts.
Imports TfhkaNet.IF

Imports System.IO.Ports
Imports System.Web
Imports System.Web.Script
Imports System.Web.Script.Serialization

Partial Public Class FiscalPrinters_TheFactory


    ''' <summary>
    ''' Returns True only if every step up to the payment command succeeds. The grid is read by
    ''' column index: 0 quantity, 1 code, 2 description, 3 unit price, 5 tax name, 10 serials, 16
    ''' item discount, 18 and 19 lot parts.
    ''' </summary>
    Friend Function OKI_Legal(ByVal det_Pago As String, _
                        ByVal Obji As Object, _
                        ByVal MontoApagar As Double, _
                        ByVal prdes As Double, _
                        ByVal Tot_Desc As Double, _
                        ByVal prRec As Double, _
                        ByVal Tot_Recargo As Double, _
                        ByVal Cond_pago As Boolean, _
                        ByVal clinti As String, _
                        ByVal cii As String, _
                        ByVal diri As String, _
                        ByVal tili As String, _
                        ByVal FechaEmite As String, _
                        ByVal FechaVence As String, _
                        ByVal vendedor As String, _
                        ByVal cartaAval As String, _
                        ByVal cartafecha As String, _
                        ByVal ciipaciente As String, _
                        ByVal cpaciente As String, _
                        ByVal chistoria As String, _
                        ByVal cintervencion As String, _
                        ByVal MontosPagados() As Double, _
                        ByVal MontosPagadosDet() As String, _
                        ByVal Mipago1 As Double, _
                        ByVal mensajeNuevo As String, _
                        ByVal PedNum As Integer, _
                        ByVal nota1 As String, _
                        ByVal nota2 As String) As Boolean


        Dim O1 As System.Windows.Forms.DataGridView = Obji

        Dim CurRow, LongNomItem As Integer
        Dim PreBsSIva, PreBs As System.Double
        Dim TaxIndex As Char
        Dim Salim, OkSend As Boolean
        ' NcampI numbers the header lines ("i01", "i02", …). NcampII numbers the trailer lines
        ' separately. Both start at zero on each call.
        Dim NcampI, NcampII, Escru, NcampIII As Short
        Dim I As Integer
        ' Maximum description length per item or "@" command. Longer text is only continued when
        ' Fis3 is set.
        LongNomItem = 105

        'OKI
        If BIO_GetReadStatus() = True Then : PFNerror = True : End If
        ' Short pause after the status read, before the first command is sent.
        Threading.Thread.Sleep(100)
        'OKI

        If PFNerror = True Then : BIO_CancelTR() : Return False : End If

        Try
            ' Characters per printed header line. Every header text is cut to this width.
            Dim AnchoPapel As Integer = 40
            Dim ContPap As String = "CONTADO"
            ' On credit sales the condition becomes "CREDITO, Vence: " plus the due date, cut to
            ' 39 characters.
            If Cond_pago = True Then : ContPap = Strings.Left("CREDITO, Vence: " & FechaVence, 39) : End If

            ' Layout 0 prints the ID and the name on separate lines, each with an overflow line.
            ' The other layout packs them onto one line.
            If SItamPapel = 0 Then

                ' In VB, comparing a String to Nothing also matches "". An empty client name or ID
                ' therefore skips the whole client block.
                If clinti <> Nothing And cii <> Nothing Then
                    NcampI += 1
                    ' Header command format is "i" + two-digit counter + text. For example, the
                    ' first line is "i01" followed by IDpais, a space and the ID, cut to 30
                    ' characters.
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(IDpais.ToString + " " + cii, 30))
                    If Salim = False Then : BIO_CancelTR() : Return False : End If
                    NcampI += 1
                    ' The "CLIENTE: " label is 9 characters, so the name is cut to 31 and the line
                    ' fits in 40.
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left("CLIENTE: " + Strings.Left(UCase(clinti), AnchoPapel - 9), AnchoPapel))
                    If Salim = False Then : BIO_CancelTR() : Return False : End If

                    ' A name longer than 31 characters continues on the next line from character
                    ' 32, for at most 40 more. Anything past character 71 is not printed.
                    If clinti.Length > AnchoPapel - 9 Then
                        NcampI += 1
                        Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Mid(UCase(clinti), AnchoPapel - 9 + 1, AnchoPapel))
                    End If

                    If diri <> Nothing Then
                        Dim Dir1 As String = diri + " " + tili
                        NcampI += 1
                        Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(Dir1, AnchoPapel))
                        ' Address plus phone longer than 40 characters spills characters 41–80
                        ' onto one extra line.
                        If Dir1.Length > AnchoPapel And SItamPapel = 0 Then
                            NcampI += 1
                            Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Mid(Dir1, AnchoPapel + 1, AnchoPapel))
                        End If
                    End If
                End If

                Dim pedi As String = ""
                ' "Pedido: " and the order number are cut to 19 characters plus a space. A seller
                ' name is added only when longer than 2 characters, cut to 18, so the line stays
                ' within 38.
                pedi = Strings.Left("Pedido: " & PedNum, 19) + " "
                If vendedor.Length > 2 Then : pedi += Strings.Left("Vend: " + vendedor, 18) : End If
                NcampI += 1
                Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(pedi, AnchoPapel))
                If cpaciente <> Nothing Then
                    NcampI += 1
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left("Paciente: " + cpaciente + " " + IDpais.ToString + " " + ciipaciente, AnchoPapel))
                End If
            Else


                ' This layout needs both the name and the ID to be longer than one character. The
                ' name is cut to 31 characters after the label.
                If clinti.Length > 1 And cii.Length > 1 Then
                    NcampI += 1
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left("CLIENTE: " + Strings.Left(UCase(cii + " " + clinti), AnchoPapel - 9), AnchoPapel))
                    If Salim = False Then : BIO_CancelTR() : Return False : End If

                    If diri <> Nothing Then
                        Dim Dir1 As String = diri + " " + tili
                        NcampI += 1
                        Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(Dir1, AnchoPapel))
                    End If
                End If

                Dim lineaPe As String = ""
                ' Order number, payment condition and seller share one line, cut to 40 characters.
                lineaPe = "Ped: " & PedNum & " " + ContPap + " "
                If vendedor.Length > 2 Then : lineaPe += "Ven: " + vendedor : End If
                NcampI += 1
                Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(lineaPe, AnchoPapel))
                If cpaciente <> Nothing Then
                    NcampI += 1
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left("Paciente: " + cpaciente + " " + ciipaciente, AnchoPapel))
                End If
                ' With a name but no usable ID, the client block above is skipped, yet the address
                ' is still printed after the order line.
                If clinti.Length > 1 And cii.Length <= 1 And Len(diri) > 1 Then
                    Dim Dir1 As String = diri + " " + tili
                    NcampI += 1
                    Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(Dir1, AnchoPapel))
                End If
            End If

            If PFNerror = True Then : BIO_CancelTR() : Return False : End If

            For CurRow = 0 To O1.Rows.Count - 1

                ' Maps the row's tax name to the printer's tax prefix character. A name that
                ' matches none of the four DevTaxNameSTR entries uses the same prefix as entry 0.
                If O1.Item(5, CurRow).Value = DevTaxNameSTR(0) Then
                    TaxIndex = " "
                ElseIf O1.Item(5, CurRow).Value = DevTaxNameSTR(1) Then
                    TaxIndex = "!"
                ElseIf O1.Item(5, CurRow).Value = DevTaxNameSTR(2) Then
                    TaxIndex = """"
                ElseIf O1.Item(5, CurRow).Value = DevTaxNameSTR(3) Then
                    TaxIndex = "#"
                Else
                    TaxIndex = " "
                End If

                Dim MontoRec As Double = 0
                ' A non-numeric or empty discount cell counts as no discount.
                If IsNumeric(O1.Item(16, CurRow).Value) Then
                    MontoRec = O1.Item(16, CurRow).Value
                End If


                'Variables Oki 321 ES
                PreBsSIva = O1.Item(3, CurRow).Value
                ' Price times quantity. It is used only to fill TotalWorkBs when the item send
                ' fails.
                PreBs = PreBsSIva * CDbl(O1.Item(0, CurRow).Value)
                Dim MuntoItems As String = O1.Item(2, CurRow).Value

                If Fis1 Then : MuntoItems = O1.Item(1, CurRow).Value.ToString + "-" & O1.Item(2, CurRow).Value : End If
                ' A quantity of zero or less prints the description as an "@" text line instead of
                ' selling an item.
                If CDbl(O1.Item(0, CurRow).Value) <= 0 Then
                    OkSend = Impr_thfka.SendCmd("@" + Strings.Left(MuntoItems, LongNomItem))
                Else
                    ' Separators are stripped from both numbers. A quantity of 2.5 becomes
                    ' "00002.500", which is sent as "00002500" (eight digits). The item command is
                    ' the tax character, the price digits, the quantity digits, then the
                    ' description.
                    Dim NumberWR As String = Strings.Replace(Strings.Replace(Strings.Format(PreBsSIva, IdBsFormat), ",", ""), ".", "")
                    Dim NumIWR As String = Strings.Replace(Strings.Replace(Strings.Format(CDbl(O1.Item(0, CurRow).Value), "00000.000"), ",", ""), ".", "")
                    Dim STRR = TaxIndex + NumberWR + NumIWR + Strings.Left(ReemP(MuntoItems), LongNomItem)

                    Dim TryOkR As Integer = 0
                    ' SendCmd is called once. The loop below only waits: it runs one 60 ms sleep
                    ' on success, and fifteen sleeps (900 ms) on failure before cancelling.
                    OkSend = Impr_thfka.SendCmd(STRR)

                    'OKI
                    Do
                        Threading.Thread.Sleep(60)
                        TryOkR += 1
                    Loop Until OkSend = True Or TryOkR = 15
                    ' On failure, the row's amount is kept in TotalWorkBs and the status is read
                    ' before the cancel.
                    If TryOkR = 15 And OkSend = False Then : TotalWorkBs = PreBs : BIO_GetReadStatus() : BIO_CancelTR() : Return False : End If
                    'OKI

                End If

                'TASAS descuento 
                If MontoRec > 0 Then
                    ' Commas and dots are removed. 5 becomes "05,00" or "05.00" and is sent as
                    ' "0500".
                    Dim prD As String = Strings.Format(MontoRec, "00.00")
                    ' "p-" applies to the item just sent, so it must follow its item command.
                    OkSend = Impr_thfka.SendCmd("p-" + Strings.Replace(Strings.Replace(prD, ",", ""), ".", ""))
                    Threading.Thread.Sleep(50)
                    If OkSend = False Then : BIO_CancelTR() : Return False : End If

                End If
                'Segunda FILA

                'OKI
                If Fis3 = True And MuntoItems.Length > LongNomItem Then
                    ' Prints description characters 106–210 as a continuation line.
                    OkSend = Impr_thfka.SendCmd("@" + Strings.Mid(MuntoItems, LongNomItem + 1, LongNomItem))
                End If

                'OKI

                Dim Odp1 As String = ""
                ' Lot text is built only when both lot cells are non-empty, for example " Lote #
                ' A1-2024".
                If CStr(O1.Item(18, CurRow).Value) <> "" And CStr(O1.Item(19, CurRow).Value) <> "" Then : Odp1 = " Lote # " & O1.Item(18, CurRow).Value & "-" & O1.Item(19, CurRow).Value : End If
                If Val(O1.Item(20, CurRow).Value) <> 0 And Val(O1.Item(21, CurRow).Value) <> 0 Then
                End If

                ' Any non-empty lot text is longer than 3, so this simply tests whether a lot was
                ' built.
                If Odp1.Length > 3 Then
                    OkSend = Impr_thfka.SendCmd("@" + Strings.Left(Odp1, LongNomItem))

                End If


                ' Serials are "#"-separated, and the loop stops before the last element. "A#B#"
                ' prints A and B, while "A#B" prints only A. Serials are skipped when
                ' PREPARAsERIAL is set.
                If Strings.Trim(O1.Item(10, CurRow).Value) <> Nothing And Not PREPARAsERIAL Then
                    Dim MMCR() As String = Split(O1.Item(10, CurRow).Value, "#")
                    For I = LBound(MMCR) To UBound(MMCR) - 1
                        OkSend = Impr_thfka.SendCmd("@" + Strings.Left("S/N: " + MMCR(I), LongNomItem))
                    Next
                End If

            Next

            ' Patient and guarantee-letter details print only when a letter number is present.
            If cartaAval <> Nothing Then
                OkSend = Impr_thfka.SendCmd("@--------- DATOS IMPORTANTES --------- ")
                If cartaAval <> Nothing Then : OkSend = Impr_thfka.SendCmd("@" + Strings.Left("C. Aval # " + cartaAval.ToUpper + " Del " + cartafecha, AnchoPapel)) : End If
                If cpaciente <> Nothing Then : OkSend = Impr_thfka.SendCmd("@" + Strings.Left("Paciente: " + cpaciente, AnchoPapel)) : End If
                If ciipaciente <> Nothing Then : OkSend = Impr_thfka.SendCmd("@" + Strings.Left(IDpais.ToString + ": " + ciipaciente + " Hist # " + chistoria, AnchoPapel)) : End If
                If cintervencion <> Nothing Then : OkSend = Impr_thfka.SendCmd("@" + Strings.Left("Interv:: " + cintervencion, AnchoPapel)) : End If
            End If


            ' Sent once after all items and before the general discount or surcharge. A failure
            ' cancels the invoice.
            OkSend = Impr_thfka.SendCmd("3")
            Threading.Thread.Sleep(50)
            If OkSend = False Then : BIO_CancelTR() : Return False : End If

            If Fis5 = True Then
                If SIcodigobarra = True Then
                    ' A barcode is printed only when Fis5 and SIcodigobarra are both set. An empty
                    ' command from BIO_CodigoBarra is not sent.
                    Dim CodBarra2 = BIO_CodigoBarra(PedNum, "y")
                    If CodBarra2 <> "" Then : OkSend = Impr_thfka.SendCmd(CodBarra2) : End If
                End If

            End If

            'TOTAL DESCUENTO GENERAL
            If prdes > 0 Then
                ' Same digit format as the item discount. For example, 12.5 becomes "12.50" and is
                ' sent as "p-1250".
                Dim prD As String = Strings.Format(prdes, "00.00")
                OkSend = Impr_thfka.SendCmd("p-" + Strings.Replace(Strings.Replace(prD, ",", ""), ".", ""))
                Threading.Thread.Sleep(50)
                If OkSend = False Then : BIO_CancelTR() : Return False : End If

            End If

            'TOTAL CARGO GENERAL
            If prRec > 0 Then
                Dim prD As String = Strings.Format(prRec, "00.00")
                ' "p+" sends a surcharge percentage in the same four-digit format.
                OkSend = Impr_thfka.SendCmd("p+" + Strings.Replace(Strings.Replace(prD, ",", ""), ".", ""))
                Threading.Thread.Sleep(50)
                If OkSend = False Then : BIO_CancelTR() : Return False : End If
            End If

            ' The trailer line uses its own counter, so the first message is "i01…" even after
            ' several header lines.
            If mensajeNuevo.Length > 2 Then
                NcampII += 1
                OkSend = Impr_thfka.SendCmd("i" + Format(NcampII, "00") + Strings.Left(mensajeNuevo, AnchoPapel))

            End If
            ' Layout 1 repeats the order line. It continues the header numbering from NcampI.
            If SItamPapel = 1 Then
                Dim pedi As String = ""
                pedi = "Ped: " & PedNum & " " + ContPap + " "
                If vendedor.Length > 2 Then : pedi += "Ven: " + vendedor : End If
                NcampI += 1
                Salim = Impr_thfka.SendCmd("i" + Format(NcampI, "00") + Strings.Left(pedi, AnchoPapel))

            End If


            ' Credit sales close with the fixed "109" command. Cash sales go through
            ' BIO_MediosdePagos with the paid amounts.
            If Cond_pago Then
                OkSend = Impr_thfka.SendCmd("109")
                Threading.Thread.Sleep(50)
            Else
                OkSend = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Threading.Thread.Sleep(50)

            End If
            If OkSend = False Then : BIO_CancelTR() : Return False : End If
            ' If PFNerror was raised during printing, the result is False. The cancel is sent only
            ' when the status read returns True.
            If PFNerror = True Then : If BIO_GetReadStatus() = True Then : BIO_CancelTR() : End If : Return False : End If


            Return True

        Catch ex As Exception
            'OKI
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            ' Any exception during printing cancels the document on the printer.
            BIO_CancelTR()

            ' Left True for the caller. The next call also reads it after its own status check.
            PFNerror = True
            Return False
        End Try


    End Function


End Class
