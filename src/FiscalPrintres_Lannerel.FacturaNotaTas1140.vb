' Builds and sends two fiscal printer documents, a sale and a credit note, as a sequence of text
' commands through SendCmdToLast, reading the item rows from a DataGridView passed in as Object.
' Each method prepares and checks the port, then sends header lines numbered with a two-digit
' index, one command per grid row plus optional extra text lines, a subtotal command, the global
' discount and surcharge, footer messages and finally the payment step. Both methods share the
' flag PFNerror, declared outside them; any failure sets it, and it decides the Boolean result.
' Most failed sends call BIO_CancelTR and return False at once. The order matters: items come
' after the header, the subtotal after all items, and payment last, before the port is closed.
Imports System.Threading

Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Sends a sale receipt. Obji must hold a DataGridView whose columns are read by position: 0
    ''' quantity, 1 code, 2 description, 3 unit price, 5 tax name, 7 warranty, 10 serials, 16 item
    ''' discount, 18 and 19 lot parts. It returns True only when PFNerror is still False after the
    ''' payment step.
    ''' </summary>
    Friend Function Tas1140_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, _
ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, _
ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, _
ByVal MontosPagados() As Double, MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String, ByVal NmontoIGTF As Double) As Boolean

        Dim I As Integer
        Dim PrpUn As Double
        Dim TaxR As String
        Dim TPrd As Double
        Dim Txt As String
        Dim DG As DataGridView = Obji
        Dim pcon19 As Double
        Dim cc As Short
        Dim flg As Boolean
        ' Maximum length of the item text on one printed line; longer descriptions are cut here
        ' and may continue on an extra line when Fis3 is set.
        Dim TamX As Integer = 127
        ' Goes right after "G" in every item command. The credit note uses "C+" here, and this is
        ' the only difference between the item lines of the two methods.
        Dim Drei As String = "F+"

        'LIMPIAR BUFFER Y PUERTO
        BIO_Iniciopts()

        'VERIFICAR SI EL PUERTO NO PRESENTA ERRORES
        If BIO_GetReadStatus() = True Then
            ' A True status read counts as an error. The port is re-initialised after 100 ms and
            ' read again, and the error is cleared only if that second read is False. If the first
            ' read is False, PFNerror keeps whatever value it already had, so a True left by an
            ' earlier call still makes the check below return False.
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        ' Nothing has been printed yet, so the pending transaction is cancelled and the method
        ' stops before any header is sent.
        If PFNerror = True Then
            BIO_CancelTR()
            Tas1140_Legal = False
            Exit Function
        End If

        ' Runs only after the port check has passed, with a short pause before the first header
        ' command.
        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)

        Try

            'IMPRIME LA INFORMACION DEL CLIENTE

            Dim LargStrCli As Integer = 40
            Dim itiFis As Short
            Dim strclii As String

            ' For strings, VB treats Nothing and "" as equal, so an empty name or ID skips the
            ' whole customer block. In that case itiFis stays 0 and the later header lines are
            ' numbered from 01.
            If clinti <> Nothing And cii <> Nothing Then
                ' The ID and the first 40 characters of the name are the only header commands
                ' whose failure cancels the receipt; later header sends ignore their result.
                flg = SendCmdToLast("iR*" & Left(cii, 40), 50)
                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_Legal = False
                    Exit Function
                End If

                flg = SendCmdToLast("iS*" & Left(clinti, LargStrCli), 50)
                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_Legal = False
                    Exit Function
                End If

                If clinti.Length > LargStrCli Then
                    ' This is the continuation of a name over 40 characters, upper-cased, with
                    ' index "00" because itiFis is still 0 here. A 60-character name sends
                    ' characters 1-40 with "iS*" and 41-60 here.
                    flg = SendCmdToLast("i00" & Mid(UCase(clinti), LargStrCli + 1, LargStrCli), 50)
                End If

                If diri <> Nothing Then
                    ' itiFis numbers the free header lines in order. An address takes one or two
                    ' indexes: a 90-character address is sent as characters 1-40 and 41-80, and
                    ' the rest is dropped.
                    itiFis = itiFis + 1
                    flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(diri, LargStrCli), 50)
                    If diri.Length > LargStrCli Then
                        itiFis = itiFis + 1
                        flg = SendCmdToLast("i" & Format(itiFis, "00") & Mid(diri, LargStrCli + 1, LargStrCli), 50)
                    End If
                End If

                ' Phone and operator share one header line that is cut to 40 characters, so a long
                ' phone number can push the operator name off the line.
                strclii = ""

                If tili <> Nothing Then
                    strclii = strclii & "Tlf: " & tili & " "
                End If

                If OperadorDiariodeTurno <> "" Then
                    strclii = strclii & "Operador: " & OperadorDiariodeTurno
                End If

                If strclii <> "" Then
                    itiFis = itiFis + 1
                    flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(strclii, LargStrCli), 50)
                End If
            End If


            strclii = ""
            ' The order number is cut to 19 characters and followed by two spaces. For PedNum 1234
            ' this gives "Pedido: 1234" plus two spaces. The seller part may take up to 21 more
            ' characters, and the final Left trims the line to 40.
            strclii = Left("Pedido: " & PedNum, 19) & "  "
            ' vendedor must not be Nothing: reading .Length on Nothing throws, and control goes to
            ' the Catch, which cancels the receipt.
            If vendedor.Length > 2 Then
                strclii = strclii & Left("Vend: " & vendedor, LargStrCli - 19)
            End If
            itiFis = itiFis + 1
            flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(strclii, LargStrCli), 50)

            strclii = ""
            If CajasBul <> Nothing Then
                ' The widths add up to one 40-character line: at most 15 for the packages text
                ' plus a space, and at most 24 for the transport text. The line is sent only if at
                ' least one part was filled.
                strclii = Left("Bultos: " & CajasBul, 15) & " "
            End If
            If Transporte <> "" Then
                strclii = strclii & Left("Transp: " & Transporte, LargStrCli - 16)
            End If
            If strclii.Length > 1 Then
                itiFis = itiFis + 1
                flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(strclii, LargStrCli), 50)
            End If

            ' This block runs only while fewer than nine header indexes are used, so its index
            ' stays at 09 or below. Cond_pago picks the credit text with the due date or the cash
            ' text.
            If itiFis < 9 Then
                itiFis = itiFis + 1
                flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(strclii, LargStrCli), 50)
                If Cond_pago = True Then
                    flg = SendCmdToLast("i" & Format(itiFis, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, LargStrCli), 50)
                Else
                    flg = SendCmdToLast("i" & Format(itiFis, "00") & Left("VENTA DE CONTADO", LargStrCli), 50)
                End If

            End If

            System.Threading.Thread.Sleep(1)

            ' Re-checks the shared flag before any item is sent, so a cancelled header never
            ' receives item lines.
            If PFNerror = True Then
                BIO_CancelTR()
                Tas1140_Legal = False
                Exit Function
            End If

            'IMPRIMIR PRODUCTOS
            For I = 0 To DG.Rows.Count - 1

                ' Maps the row's tax name to the printer's rate digit by comparing it with
                ' DevTaxNameSTR entries 0, 1, 2, 3 and 5. Entry 5 gives "4", and entry 4 is never
                ' compared. A name that matches none of them falls back to "0".
                If DG.Item(5, I).Value = DevTaxNameSTR(0) Then
                    TaxR = "0"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(1) Then
                    TaxR = "1"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(2) Then
                    TaxR = "2"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(3) Then
                    TaxR = "3"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(5) Then
                    TaxR = "4"
                Else
                    TaxR = "0"
                End If

                'DESCUENTOS
                If IsNumeric(DG.Item(16, I).Value) Then
                    ' A numeric value in column 16 is the item discount, sent later as its own
                    ' command. Blank or non-numeric text becomes 0, and then no discount command
                    ' is sent.
                    pcon19 = DG.Item(16, I).Value
                Else
                    pcon19 = 0
                End If

                ' Price and quantity are converted implicitly; a non-numeric cell throws, and the
                ' Catch cancels the receipt.
                PrpUn = DG.Item(3, I).Value
                TPrd = CDbl(PrpUn * CDbl(DG.Item(0, I).Value))

                Txt = CStr(DG.Item(2, I).Value)
                ' With Fis1 set, the code is put in front of the description between bars, for
                ' example code "A1" and description "Tornillo" give "|A1|Tornillo".
                If Fis1 = True Then Txt = "|" & DG.Item(1, I).Value.ToString & "|" & DG.Item(2, I).Value

                Dim DimItem As String
                DimItem = ""

                Dim ctlin As Integer
                ' A quantity of zero or less sends the description as a plain text line starting
                ' with "@", with no price or quantity, so it adds nothing to the total.
                If CDbl(DG.Item(0, I).Value) <= 0 Then
                    DimItem = "@" & Left(ReemP(Txt), TamX)
                Else

                    'Imprimir el producto y la informacion en la misma linea del Art
                    Dim PriceLine As String = Format(PrpUn, "0.00")

                    Dim CantLine As String = Format(CDbl(DG.Item(0, I).Value), "0.000")
                    ' The price takes two decimals and the quantity three, using the current
                    ' culture's decimal separator. For price 12.5, quantity 2 and tax digit "1"
                    ' the command is "GF+112.50||2.000||" followed by the description.
                    DimItem = "G" & Drei & TaxR & PriceLine & "||" & CantLine & "||" & Left(ReemP(Txt), TamX)
                End If

                ' Each item is sent at most twice. s counts the sends, and ctlin counts 40 ms
                ' waits.
                ctlin = 0
                Dim s As Byte = 0
                Do
                    If DimItem <> "" Then
                        s = s + 1
                        flg = SendCmdToLast(DimItem, 50)
                        ' flg is not updated inside this wait loop. After a successful send it
                        ' waits once (40 ms) and exits; after a failed send it waits 40 times,
                        ' about 1.6 s, before giving up.
                        Do
                            System.Threading.Thread.Sleep(40)
                            ctlin += 1
                        Loop Until flg = True Or ctlin = 40
                        If ctlin >= 40 And flg = False Then
                            BIO_GetReadStatus()
                            ' After the first failure the status is read and the GoTo jumps to the
                            ' Loop line, which sends the same item again. A second failure cancels
                            ' the receipt and returns False.
                            If s = 1 Then
                                ctlin = 0
                                GoTo lasp
                            Else
                                BIO_CancelTR()
                                Tas1140_Legal = False
                                Exit Function
                            End If
                        End If
                    End If
                    ' Reached after a success, so the item is never sent again; the GoTo above is
                    ' the only way back to the top of the loop.
                    Exit Do
lasp:
                Loop

                ' The item discount follows its own item line with two decimals, for example 5
                ' gives "GP-*5.00". A failure here cancels the receipt.
                If pcon19 > 0 Then
                    Dim pcom As String = Format(pcon19, "0.00")
                    flg = SendCmdToLast("GP-*" & pcom, 50)
                    System.Threading.Thread.Sleep(10)
                    If flg = False Then
                        BIO_CancelTR()
                        Tas1140_Legal = False
                        Exit Function
                    End If
                End If

                'Envio el resto de la descripcion del articulo

                If Fis3 = True And Txt.Length > TamX Then
                    ' Sends characters 128 to 254 of the unreplaced text as a second line;
                    ' anything beyond that is not printed.
                    flg = SendCmdToLast("@" & Mid(Txt, TamX + 1, TamX), 50)
                End If

                ' A lot line is added only when Fis7 is set and both lot cells convert to
                ' non-empty text, for example "Lote # A12-2024".
                If Fis7 = True And CStr(DG.Item(18, I).Value) <> "" And CStr(DG.Item(19, I).Value) <> "" Then
                    Dim LoteStr As String
                    LoteStr = "Lote # " & DG.Item(18, I).Value & "-" & DG.Item(19, I).Value
                    flg = SendCmdToLast("@" & Left(LoteStr, TamX), 50)
                End If

                'Imprimir la garantia - CSN - LOTE

                If Fis2 = True And DG.Item(7, I).Value <> Nothing Then
                    flg = SendCmdToLast("@ Garantia: " & Left(DG.Item(7, I).Value, TamX), 50)
                End If


                ' Serials are skipped when PREPARAsERIAL is True. Each serial is sent on its own
                ' "@" line with a 20 ms pause after it.
                If Trim(DG.Item(10, I).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Vector() As String
                    Dim vf As Integer
                    Vector = Split(DG.Item(10, I).Value, "#")
                    ' The loop stops one element before the end, so the text after the last "#" is
                    ' not sent. "A1#B2#" splits into "A1", "B2" and "", and prints two lines.
                    For vf = LBound(Vector) To UBound(Vector) - 1
                        flg = SendCmdToLast("@" & Left("S/N: " & Vector(vf), TamX), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

                ' A barcode line for the item is sent only when SIcodigobarra and Fis6 are both
                ' set and CodPartfis is positive. An empty result from BIO_CodigoBarra sends
                ' nothing.
                If SIcodigobarra = True Then
                    If Fis6 = True And CodPartfis > 0 Then
                        Dim scb As String 'codigo de barra
                        scb = BIO_CodigoBarra(PrepareCodeClic(DG.Item(1, I).Value, DG.Item(0, I).Value, PedNum, I), "Y")
                        If scb <> "" Then
                            flg = SendCmdToLast(scb, 50)
                        End If
                    End If
                End If
            Next

            'IMPRIME EL CUPON DE DESCUENTO 
            If CuponDesc <> "" Then
                Dim NumCup() As String
                ' CuponDesc must hold at least three "|"-separated parts, because parts 1 and 2
                ' are printed. Fewer parts throw, and the Catch cancels the receipt.
                NumCup = Split(CuponDesc, "|")
                flg = SendCmdToLast("@" & Left("*** " & "DCTO " & NumCup(1) & " - " & NumCup(2) & " ***", TamX), 50)
            End If

            'SUBTOTAL

            flg = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(10)

            ' The subtotal must succeed before any global discount, surcharge or payment; if it
            ' fails, the receipt is cancelled.
            If flg = False Then
                BIO_CancelTR()
                Tas1140_Legal = False
                Exit Function
            End If

            ' This order barcode goes after the subtotal, using the order number instead of item
            ' data.
            If Fis5 = True And SIcodigobarra = True Then
                Dim pco As String
                pco = BIO_CodigoBarra(PedNum, "y")
                If pco <> "" Then
                    flg = SendCmdToLast(pco, 50)
                End If
            End If

            ''IMPRIME DESCUENTO 

            If prdes > 0 Then
                ' The global discount and the surcharge below are percentages-or-amounts as given
                ' by the caller, formatted with two decimals and sent only when positive. A failed
                ' send of either one cancels the receipt.
                Dim pco As String = Format(prdes, "0.00")
                flg = SendCmdToLast("GP-*" & pco, 50)
                System.Threading.Thread.Sleep(10)
                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_Legal = False
                    Exit Function
                End If
            End If

            ''IMPRIME RECARGO

            If prRec > 0 Then
                Dim pco As String = Format(prRec, "0.00")
                flg = SendCmdToLast("GP+*" & pco, 50)
                System.Threading.Thread.Sleep(10)
                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_Legal = False
                    Exit Function
                End If
            End If

            'Enviar mensaje nuevo
            If mensajeNuevo.Length > 2 Then
                ' cc is a separate counter that starts at 0, so footer lines are numbered from 01
                ' regardless of how many header indexes itiFis used. Messages of two characters or
                ' fewer are not sent.
                cc += 1 : flg = SendCmdToLast("i" & Format(cc, "00") & Left(mensajeNuevo, LargStrCli), 50)
            End If
            ' FisMsgDynamic is declared outside this method. Its first line uses the next free
            ' footer index.
            If FisMsgDynamic.Length > 2 Then
                cc += 1
                flg = SendCmdToLast("i" & Format(cc, "00") & Left(FisMsgDynamic.ToString, LargStrCli), 50)
                ' A dynamic message over 40 characters gets a second line with the next 40.
                If FisMsgDynamic.Length > LargStrCli Then
                    cc += 1 : flg = SendCmdToLast("i" & Format(cc, "00") & Mid(FisMsgDynamic.ToString, LargStrCli + 1, LargStrCli), 50)
                End If
            End If

            If Fis8 = True Then

                Dim ii As String
                cc += 1
                ' The text from ColetillaTasaCambioFiscal is split over two footer lines: the
                ' first 30 characters, then everything from character 31 on. A 45-character text
                ' gives lines of 30 and 15 characters.
                ii = ColetillaTasaCambioFiscal(MontoApagar, 0)
                flg = SendCmdToLast("i" & Format(cc, "00") & Left(ii, 30), 50)
                cc += 1
                flg = SendCmdToLast("i" & Format(cc, "00") & Mid(ii, 31), 50)

            End If

            ' Cash sales and credit sales with a positive IGTF amount go through
            ' BIO_MediosdePagos. A credit sale without IGTF sends only "109".
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    flg = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    flg = SendCmdToLast("109", 50) : System.Threading.Thread.Sleep(50)
                End If
            Else
                flg = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If

            ' Only the payment result can set the flag at this point. The later "199" send, made
            ' when VlFlag50 is 1, overwrites flg, but that value is never checked.
            If Not flg Then PFNerror = True
            If VlFlag50 = 1 Then flg = SendCmdToLast("199", 50)
            ' The result depends on PFNerror only, which a failed payment step sets. The port
            ' is closed only on success. On failure, the receipt is cancelled only if the
            ' status read reports an error.
            If PFNerror = False Then
                BIO_Closeport()
                Tas1140_Legal = True
            Else

                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If

                Tas1140_Legal = False
            End If

        Catch ex As Exception
            ' Any exception in the body, such as a failed conversion, a Nothing string or a short
            ' coupon, ends up here. The user sees a message, the receipt is cancelled, and the
            ' shared flag is left True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Tas1140_Legal = False
            Exit Function
        End Try

        ' The result has already been assigned to the function name on every path that reaches
        ' this line.
        Return Tas1140_Legal

    End Function

    ''' <summary>
    ''' Sends a credit note with the same grid layout and the same flow as Tas1140_Legal, but with
    ''' differences. The header is always sent and gets three extra reference commands. There are no
    ''' order, package or payment-condition lines, no coupon, no per-item barcode, no dynamic or
    ''' exchange-rate footer, and pauses are longer. serialprt1 replaces the coupon parameter.
    ''' </summary>
    Friend Function Tas1140_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, _
ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, _
ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, _
ByVal MontosPagados() As Double, MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim I As Integer
        Dim PrpUn As Double
        Dim TaxR As String
        Dim TPrd As Double
        Dim Txt As String
        Dim DG As DataGridView = Obji
        Dim pcon19 As Double
        Dim cc As Short
        Dim flg As Boolean
        Dim TamX As Integer = 127
        Dim Drei As String = "C+"

        'LIMPIAR BUFFER Y PUERTO
        BIO_Iniciopts()

        'VERIFICAR SI EL PUERTO NO PRESENTA ERRORES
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

        ' Unlike the sale, the flag check and its pause come before PFNerror is tested, so they
        ' run even when the method then returns False.
        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)

        If PFNerror = True Then
            BIO_CancelTR()
            Tas1140_LegNotaCr = False
            Exit Function
        End If

        Try

            'IMPRIME LA INFORMACION DEL CLIENTE

            Dim LargStrCli As Integer = 40
            Dim itiFis As Short
            Dim strclii As String

            ' Nothing and "" both compare equal to "", so a missing name or ID is replaced and the
            ' header is always sent.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' The name goes before the ID here, and the ID is cut to 30 characters instead of 40.
            flg = SendCmdToLast("iS*" & Left(clinti, LargStrCli), 50)
            If flg = False Then
                BIO_CancelTR()
                Tas1140_LegNotaCr = False
                Exit Function
            End If

            flg = SendCmdToLast("iR*" & Left(cii, 30), 50)
            If flg = False Then
                BIO_CancelTR()
                Tas1140_LegNotaCr = False
                Exit Function
            End If

            If serialprt1 = "" Then serialprt1 = "No Aplica"

            ' A failure of these three reference commands sets PFNerror instead of returning at
            ' once. The check after the header then cancels the note before any item is sent.
            flg = SendCmdToLast("iF*" & Left(nota1, 15), 50) : If flg = False Then PFNerror = True
            flg = SendCmdToLast("iI*" & Left(serialprt1, 32), 50) : If flg = False Then PFNerror = True
            ' Sends the first six and the last two characters of nota2. A 10-character value
            ' "0001234567" becomes "00012367", and an 8-character value is sent unchanged.
            flg = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50) : If flg = False Then PFNerror = True

            If diri <> Nothing Then
                itiFis = itiFis + 1
                flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(diri, LargStrCli), 50)

                If diri.Length > LargStrCli Then
                    itiFis = itiFis + 1
                    flg = SendCmdToLast("i" & Format(itiFis, "00") & Mid(diri, LargStrCli + 1, LargStrCli), 50)
                End If
            End If

            strclii = ""
            If tili <> Nothing Then
                strclii = strclii & "Tlf: " & tili & " "
            End If

            If OperadorDiariodeTurno <> "" Then
                strclii = strclii & "Operador: " & OperadorDiariodeTurno
            End If

            If strclii <> "" Then
                itiFis = itiFis + 1
                flg = SendCmdToLast("i" & Format(itiFis, "00") & Left(strclii, LargStrCli), 50)
            End If

            System.Threading.Thread.Sleep(10)

            ' Catches failures of the three reference commands above; failed address or phone
            ' lines do not set the flag.
            If PFNerror = True Then
                BIO_CancelTR()
                Tas1140_LegNotaCr = False
                Exit Function
            End If

            'IMPRIMIR PRODUCTOS

            For I = 0 To DG.Rows.Count - 1

                If DG.Item(5, I).Value = DevTaxNameSTR(0) Then
                    TaxR = "0"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(1) Then
                    TaxR = "1"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(2) Then
                    TaxR = "2"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(3) Then
                    TaxR = "3"
                ElseIf DG.Item(5, I).Value = DevTaxNameSTR(5) Then
                    TaxR = "4"
                Else
                    TaxR = "0"
                End If

                'DESCUENTOS
                If IsNumeric(DG.Item(16, I).Value) Then
                    pcon19 = DG.Item(16, I).Value
                Else
                    pcon19 = 0
                End If

                PrpUn = DG.Item(3, I).Value
                TPrd = CDbl(PrpUn * CDbl(DG.Item(0, I).Value))

                Txt = CStr(DG.Item(2, I).Value)
                If Fis1 = True Then Txt = "|" & DG.Item(1, I).Value.ToString & "|" & DG.Item(2, I).Value

                Dim DimItem As String
                DimItem = ""

                Dim ctlin As Integer
                If CDbl(DG.Item(0, I).Value) <= 0 Then
                    DimItem = "@" & Left(ReemP(Txt), TamX)
                Else

                    'Imprimir el producto y la informacion en la misma linea del Art
                    Dim PriceLine As String = Format(PrpUn, "0.00")
                    Dim CantLine As String = Format(CDbl(DG.Item(0, I).Value), "0.000")
                    ' Built exactly as in the sale, with "C+" in place of "F+" after the "G".
                    DimItem = "G" & Drei & TaxR & PriceLine & "||" & CantLine & "||" & Left(ReemP(Txt), TamX)
                End If

                ctlin = 0
                Dim s As Byte = 0
                Do
                    If DimItem <> "" Then
                        s = s + 1
                        flg = SendCmdToLast(DimItem, 50)
                        Do
                            System.Threading.Thread.Sleep(40)
                            ctlin += 1
                        Loop Until flg = True Or ctlin = 40
                        ' Same two-send rule as the sale: one retry after about 1.6 s, then the
                        ' note is cancelled.
                        If ctlin >= 40 And flg = False Then
                            BIO_GetReadStatus()
                            If s = 1 Then
                                ctlin = 0
                                GoTo lasp
                            Else
                                BIO_CancelTR()
                                Tas1140_LegNotaCr = False
                                Exit Function
                            End If
                        End If
                    End If
                    Exit Do
lasp:
                Loop

                If pcon19 > 0 Then
                    Dim pcom As String = Format(pcon19, "0.00")
                    flg = SendCmdToLast("GP-*" & pcom, 50)
                    ' The item discount waits 50 ms here, compared with 10 ms in the sale.
                    System.Threading.Thread.Sleep(50)
                    If flg = False Then
                        BIO_CancelTR()
                        Tas1140_LegNotaCr = False
                        Exit Function
                    End If
                End If

                'Envio el resto de la descripcion del articulo

                If Fis3 = True And Txt.Length > TamX Then
                    flg = SendCmdToLast("@" & Mid(Txt, TamX + 1, TamX), 50)
                End If

                If Fis7 = True And CStr(DG.Item(18, I).Value) <> "" And CStr(DG.Item(19, I).Value) <> "" Then
                    Dim LoteStr As String
                    LoteStr = "Lote # " & DG.Item(18, I).Value & "-" & DG.Item(19, I).Value
                    flg = SendCmdToLast("@" & Left(LoteStr, TamX), 50)
                End If

                'Imprimir la garantia
                If Fis2 = True And DG.Item(7, I).Value <> Nothing Then
                    flg = SendCmdToLast("@ Garantia: " & Left(DG.Item(7, I).Value, TamX), 50)
                End If

                'Imprimir Cada Serial
                If Trim(DG.Item(10, I).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Vector() As String
                    Dim vf As Integer
                    Vector = Split(DG.Item(10, I).Value, "#")
                    For vf = LBound(Vector) To UBound(Vector) - 1
                        flg = SendCmdToLast("@" & Left("S/N: " & Vector(vf), TamX), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next

            'SUBTOTAL

            flg = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)

            ' Global discount, surcharge and payment are sent only after a successful subtotal.
            If flg = False Then
                BIO_CancelTR()
                Tas1140_LegNotaCr = False
                Exit Function
            End If

            If Fis5 = True And SIcodigobarra = True Then
                Dim pco As String
                pco = BIO_CodigoBarra(PedNum, "y")
                If pco <> "" Then
                    flg = SendCmdToLast(pco, 50)
                End If
            End If

            'IMPRIME DESCUENTO 

            If prdes > 0 Then

                Dim pco As String = Format(prdes, "0.00")

                flg = SendCmdToLast("GP-*" & pco, 50)

                System.Threading.Thread.Sleep(50)

                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_LegNotaCr = False
                    Exit Function
                End If

            End If

            'IMPRIME RECARGO

            If prRec > 0 Then

                Dim pco As String = Format(prRec, "0.00")

                flg = SendCmdToLast("GP+*" & pco, 50)

                System.Threading.Thread.Sleep(50)

                If flg = False Then
                    BIO_CancelTR()
                    Tas1140_LegNotaCr = False
                    Exit Function
                End If

            End If

            'Enviar mensaje nuevo
            If mensajeNuevo.Length > 2 Then
                ' Only mensajeNuevo is sent as a footer line in the credit note, numbered 01
                ' through cc.
                cc += 1 : flg = SendCmdToLast("i" & Format(cc, "00") & Left(mensajeNuevo, LargStrCli), 50)
            End If

            ' Payment follows the same three branches as the sale, and "109" is sent only for
            ' Cond_pago True with no IGTF amount.
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    flg = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    flg = SendCmdToLast("109", 50) : System.Threading.Thread.Sleep(50)
                End If
            Else
                flg = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If

            If Not flg Then PFNerror = True
            If VlFlag50 = 1 Then flg = SendCmdToLast("199", 50)
            ' The port is closed only on success. On failure, the note is cancelled only if the
            ' status read reports an error.
            If PFNerror = False Then
                BIO_Closeport()
                Tas1140_LegNotaCr = True
            Else

                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If

                Tas1140_LegNotaCr = False
            End If

        Catch ex As Exception

            ' The same handling as in the sale: message, cancellation, flag set to True, and False
            ' returned.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Tas1140_LegNotaCr = False
            Exit Function

        End Try

        Return Tas1140_LegNotaCr

    End Function

End Class
