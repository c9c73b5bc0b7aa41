' Sends an invoice (Cust_Legal) or a credit note (Cust_LegNotaCr) to the printer as a series of
' text commands, each passed through SendCmdToLast with a 50 argument. Both methods follow the
' same order: open with BIO_Iniciopts, run the status and flag checks, print numbered header
' lines, print one command per DataGridView row, send "3", then an optional barcode, the global
' discount and surcharge, numbered footer lines, and finally the payment. They share class-level
' state such as PFNerror, the Fis flags, IDpais, IdBsFormat and DevTaxNameSTR. A set PFNerror or a
' failed send leads to BIO_CancelTR and False. Success closes the port with BIO_Closeport and
' returns True.
Option Strict Off
Option Explicit On
Imports System.IO.Ports
Imports System.Threading

Partial Public Class FiscalPrintres_Lannerel
    ''' <summary>
    ''' Prints an invoice from the rows of the grid passed as Obji. Returns True only when PFNerror
    ''' is still False after the payment step. Tot_Desc, Tot_Recargo, FechaEmite and ParentId take
    ''' no part in building any command.
    ''' </summary>
    Friend Function Cust_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                 ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean
        ' Numbers the header lines. As a Short it starts at 0, so the first header line goes out
        ' as "i01".
        Dim clngCount As Short
        ' Numbers the footer lines separately from the header, so the first footer line is "i01"
        ' again.
        Dim clngCOUNTMENSAJE As Short
        Dim objDescrAfecta As DataGridView
        Dim MontoItemtotal As Double
        Dim MontoItemprodUnitario As Double
        Dim prodExcen As Char
        Dim MontoRecargo As Double
        Dim Exit_Func As Boolean
        ' Obji must be a DataGridView. The loop below reads cells by column index: 0 quantity, 1
        ' code prefix, 2 description, 3 unit price, 5 tax name, 7 warranty, 10 serials, 16 item
        ' surcharge, 18 and 19 lot data.
        objDescrAfecta = Obji
        ' Maximum length of every "@" text line and of the item description.
        Dim param_Control As Integer = 120
        Dim ParentId As String = ""
        ' The status read comes after BIO_Iniciopts, and the PFNerror test comes after
        ' BIO_Checkflagf21. This order means a status that is already set stops the receipt before
        ' any line is sent.
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            PFNerror = True
        End If
        BIO_Checkflagf21()
        Thread.Sleep(10)
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If
        Try
            ' Width of a header or footer text line. The "Left" and "Mid" splits below are all
            ' derived from it.
            Dim tamDet As Integer = 56
            'Imprime los datos del cliente
            If clinti <> Nothing And cii <> Nothing Then
                ' This block runs only when both name and ID are non-empty, because in VB a String
                ' compared to Nothing is also equal when it is "". The ID line holds IDpais, a
                ' space and the ID, cut to 30 characters.
                clngCount += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(IDpais.ToString + " " + cii, 30), 50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
                'linea del Cliente
                clngCount += 1
                ' "CLIENTE: " is 9 characters, so the name is cut to 56 - 9 = 47 characters and
                ' the whole line stays within 56.
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("CLIENTE: " + Strings.Left(UCase(clinti), tamDet - 9), tamDet), 50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' A 60-character name prints 47 characters on the first line. The remaining 13
                ' characters, from position 48, go on an extra numbered line.
                If clinti.Length > tamDet - 9 Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Mid(UCase(clinti), tamDet - 9 + 1, tamDet), 50)
                End If

                'linea direccion del clientes
                If diri <> Nothing Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(diri, tamDet), 50)
                    ' An address longer than 56 characters continues on a second line from
                    ' position 57.
                    If diri.Length > tamDet Then
                        clngCount += 1
                        Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Mid(diri, tamDet + 1, tamDet), 50)
                    End If
                End If

                'linea telefonos
                If tili <> Nothing Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("Tlf: " + tili, tamDet), 50)
                End If

            End If

            'linea Vendedor transporte
            Dim lineaAUX As String = ""

            ' The order part is cut to 19 characters and two spaces are added. The seller text is
            ' then limited to 56 - 19 = 37 characters, so the combined line fits the 56 width.
            lineaAUX = Strings.Left("Pedido: " & PedNum, 19) + "  "
            If vendedor.Length > 2 Then lineaAUX += Strings.Left("Vend: " + vendedor, tamDet - 19)

            clngCount += 1
            Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(lineaAUX, tamDet), 50)

            lineaAUX = ""
            ' "Bultos: " plus the count is cut to 15 characters and a space is added. This leaves
            ' 56 - 16 = 40 characters for the transport text.
            If CajasBul <> Nothing Then
                lineaAUX = Strings.Left("Bultos: " + CajasBul, 15) + " "
            End If
            If Transporte <> "" Then
                lineaAUX += Strings.Left("Transp: " + Transporte, tamDet - 16)
            End If

            ' The line is sent only if it holds more than one character. When both inputs are
            ' empty, no line is printed and the header number is not consumed.
            If lineaAUX.Length > 1 Then
                clngCount += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(lineaAUX, tamDet), 50)
            End If

            'NO CONTRIBUYENTE 
            If clngCount < 9 Then
                ' Runs only while fewer than 9 header lines have been numbered. The sale-condition
                ' text uses the number reached here: credit with its due date when Cond_pago is
                ' True, cash otherwise.
                clngCount += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(lineaAUX, tamDet), 50)
                If Cond_pago = True Then
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("VENTA A CREDITO, Vence: " + FechaVence, tamDet), 50)
                Else
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("VENTA DE CONTADO", tamDet), 50)
                End If
            End If

            ' The pause lets the header sends settle before PFNerror is checked again. If it is
            ' set, the receipt is cancelled before any item goes out.
            Thread.Sleep(50)
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            Dim clngLNG As Integer
            ' One pass per grid row. Each row produces an item command or a text line, followed by
            ' the optional surcharge, overflow, lot, warranty and serial lines.
            For clngLNG = 0 To objDescrAfecta.Rows.Count - 1

                ' The tax name in column 5 picks the one-character prefix of the item command.
                ' Names 0 and 5 map to a space, as does any name with no match. Names 3 and 4
                ' share "#".
                If objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(0) Then
                    prodExcen = " "

                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(1) Then
                    prodExcen = "!"

                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(2) Then
                    prodExcen = """"

                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(3) Then
                    prodExcen = "#"

                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(4) Then
                    prodExcen = "#"

                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(5) Then
                    prodExcen = " "
                Else
                    prodExcen = " "
                End If

                ' A non-numeric or empty surcharge cell counts as 0, so no surcharge command is
                ' sent for that row.
                If IsNumeric(objDescrAfecta.Item(16, clngLNG).Value) Then
                    MontoRecargo = CDbl(objDescrAfecta.Item(16, clngLNG).Value)
                Else
                    MontoRecargo = 0
                End If

                ' MontoItemtotal is unit price times quantity. Only the timeout branch uses it, to
                ' store it in TotalWorkBs.
                MontoItemprodUnitario = CDbl(objDescrAfecta.Item(3, clngLNG).Value)
                MontoItemtotal = MontoItemprodUnitario * CDbl(objDescrAfecta.Item(0, clngLNG).Value)
                Dim Descripcion As String = objDescrAfecta.Item(2, clngLNG).Value
                ' With Fis1, the description becomes code-dash-description. The extra length
                ' counts toward the 120-character limit and the Fis3 overflow check.
                If Fis1 Then
                    Descripcion = objDescrAfecta.Item(1, clngLNG).Value.ToString & "-" & objDescrAfecta.Item(2, clngLNG).Value
                End If

                ' A row with quantity 0 or less is printed only as a "@" text line with its
                ' description. No amount is sent for it.
                If CDbl(objDescrAfecta.Item(0, clngLNG).Value) <= 0 Then
                    'd 0  000020000 00001000  NotServ
                    Exit_Func = SendCmdToLast("@" + Left(Descripcion, param_Control), 50)
                Else
                    'd 1 100 Desc
                    '4 0000 00001000 0000000160000
                    Dim montoLarg As String = Replace(Replace(Format(MontoItemprodUnitario, IdBsFormat), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    ' The quantity is formatted with three decimals, then both separators are
                    ' stripped. For example, 2.5 becomes "00002.500" and then "00002500", a fixed
                    ' eight-digit field.
                    Dim cantidadLarg As String = Replace(Replace(Format(CDbl(objDescrAfecta.Item(0, clngLNG).Value), "00000.000"), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    ' The command is the tax prefix, then the price digits, the eight quantity
                    ' digits, and the description after ReemP, cut to 120 characters.
                    Dim cmdSend As String = prodExcen & montoLarg & cantidadLarg & Left(ReemP(Descripcion), param_Control)
                    Dim Conta As Integer = 0
                    Exit_Func = SendCmdToLast(cmdSend, 50)
                    ' The loop only waits and does not send again. When the send returned True it
                    ' ends after one 20 ms pause. Otherwise it runs 30 × 20 ms = 600 ms before the
                    ' check below.
                    Do
                        Thread.Sleep(20)
                        Conta += 1
                    Loop Until Exit_Func = True Or Conta = 30

                    ' A failed item send records the row total in TotalWorkBs, reads the status,
                    ' cancels the receipt and ends the method.
                    If Conta >= 30 And Not Exit_Func Then
                        TotalWorkBs = MontoItemtotal
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                If MontoRecargo > 0 Then
                    ' Both separators are removed, so 5 becomes "05,00" or "05.00" and then
                    ' "0500".
                    Dim recargoBsLarg As String = Format(MontoRecargo, "00.00")
                    Exit_Func = SendCmdToLast("p-" & Replace(Replace(recargoBsLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                    Thread.Sleep(50)
                    ' A failed surcharge send cancels the whole receipt, because the item it
                    ' belongs to is already on the printer.
                    If Exit_Func = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                'cuando el punto de emision es sin cajetin y es subclip
                If Fis3 And Descripcion.Length > param_Control Then
                    Exit_Func = SendCmdToLast("@" + Mid(Descripcion, param_Control + 1, param_Control), 50)
                End If

                ' The lot line appears only when both lot cells are non-empty, and it is joined as
                ' "Lote # <col18>-<col19>".
                If Fis7 And CStr(objDescrAfecta.Item(18, clngLNG).Value) <> "" And CStr(objDescrAfecta.Item(19, clngLNG).Value) <> "" Then
                    Dim Linelote As String = "Lote # " & objDescrAfecta.Item(18, clngLNG).Value & "-" & objDescrAfecta.Item(19, clngLNG).Value
                    Exit_Func = SendCmdToLast("@" + Left(Linelote, param_Control), 50)
                End If

                'agregado el 19DE MAYO2019 GARANTIAS
                If Fis2 And objDescrAfecta.Item(7, clngLNG).Value <> Nothing Then
                    ' The warranty text is cut to 120 characters after the "@ Garantia: " prefix,
                    ' so the whole command can reach 132 characters.
                    Exit_Func = SendCmdToLast("@ Garantia: " + Strings.Left(objDescrAfecta.Item(7, clngLNG).Value, param_Control), 50)
                End If

                '****************series
                If Strings.Trim(objDescrAfecta.Item(10, clngLNG).Value) <> Nothing And Not PREPARAsERIAL Then
                    'msm producto compuesto de dos series
                    Dim separadortres() As String = Strings.Split(objDescrAfecta.Item(10, clngLNG).Value, "#")
                    Dim clngLNG33 As Integer
                    ' Serials are split on "#" and the loop stops one short of the last piece. For
                    ' example, "S1#S2#" prints S1 and S2, while "S1#S2" prints only S1. With
                    ' PREPARAsERIAL set, no serial lines are printed.
                    For clngLNG33 = LBound(separadortres) To UBound(separadortres) - 1
                        Exit_Func = SendCmdToLast("@" + Strings.Left("S/N: " + separadortres(clngLNG33), param_Control), 50)
                        Thread.Sleep(20)
                    Next
                End If
            Next

            If CuponDesc <> "" Then
                ' The coupon text must have at least three "|" fields, because fields 1 and 2 are
                ' printed. Fewer fields raise an index error that the Catch turns into a cancelled
                ' receipt.
                Dim valores() As String = Strings.Split(CuponDesc, "|")
                Exit_Func = SendCmdToLast("@" + Strings.Left("*** DCTO " + valores(1) + " - " + valores(2) + " ***", param_Control), 50)

            End If
            'Imprime el pago
            Exit_Func = SendCmdToLast("3", 50)
            Thread.Sleep(10)

            ' "3" is sent once, after every item and coupon line and before the barcode and the
            ' global adjustments. If it fails, the receipt is cancelled.
            If Exit_Func = False Then
                BIO_CancelTR()
                Return False
            End If
            'agregado en 28/09/2020 el código de barras
            If Fis5 Then
                ' The barcode needs both Fis5 and SIcodigobarra. When BIO_CodigoBarra returns an
                ' empty string, nothing is sent.
                If SIcodigobarra = True Then
                    Dim CodBarra As String = BIO_CodigoBarra(PedNum, "y")
                    If CodBarra <> "" Then
                        Exit_Func = SendCmdToLast(CodBarra, 50)
                    End If
                End If
            End If

            'Imprime el descuento
            If prdes > 0 Then
                ' The global discount goes as "p-" in the "00.00" form with both separators
                ' stripped. A failure cancels the receipt.
                Dim TOTDescBsLarg As String = Format(prdes, "00.00")
                Exit_Func = SendCmdToLast("p-" & Replace(Replace(TOTDescBsLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                Thread.Sleep(50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            'Imprime el Recargo
            If prRec > 0 Then
                ' The surcharge follows the same layout as the discount but uses "p+". For
                ' example, 2.5 gives "02.50" and then "p+0250". A value of 100 or more gives five
                ' digits, as in "10000".
                Dim TOTRecargoLarg As String = Format(prRec, "00.00")
                Exit_Func = SendCmdToLast("p+" & Replace(Replace(TOTRecargoLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                Thread.Sleep(50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If mensajeNuevo.Length > 2 Then
                clngCOUNTMENSAJE += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCOUNTMENSAJE, "00") + Strings.Left(mensajeNuevo, tamDet), 50)
            End If

            ' FisMsgDynamic is class-level text. It takes the next footer number after
            ' mensajeNuevo.
            If FisMsgDynamic.Length > 2 Then
                clngCOUNTMENSAJE += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCOUNTMENSAJE, "00") + Strings.Left(FisMsgDynamic.ToString, tamDet), 50)
                ' Text longer than 56 characters gets a second footer line of up to 56 characters
                ' starting at position 57.
                If FisMsgDynamic.Length > tamDet Then
                    clngCOUNTMENSAJE += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCOUNTMENSAJE, "00") + Strings.Mid(FisMsgDynamic.ToString, tamDet + 1, tamDet), 50)
                End If
            End If


            ' With Fis8, the footer gets one more line, built by ColetillaTasaCambioFiscal from
            ' MontoApagar and cut to 56 characters.
            If Fis8 Then
                clngCOUNTMENSAJE += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCOUNTMENSAJE, "00") + Strings.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), tamDet), 50)
            End If

            ' A credit sale closes with the fixed "109" command. A cash sale passes the payment
            ' breakdown and MontoApagar to BIO_MediosdePagos.
            If Cond_pago = True Then
                Exit_Func = SendCmdToLast("109", 50)
                Thread.Sleep(50)
            Else
                Exit_Func = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If


            ' The outcome depends on PFNerror alone. When it is clear, the port is closed and True
            ' is returned.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            End If
            ' When PFNerror is set, BIO_CancelTR is called only if the status read returns True.
            ' False is returned in either case.
            If BIO_GetReadStatus() = True Then
                BIO_CancelTR()
            End If
            Return False

        Catch ex As Exception
            ' Any exception, including a bad cell cast or a short coupon string, shows the
            ' message, cancels the receipt and sets PFNerror for later callers.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints a credit note using the invoice flow with these differences: the header names the
    ''' affected invoice and printer, each item command starts with ParentId "d", and tax codes are
    ''' digits. No coupon, dynamic-message or exchange-rate footer lines are sent, and a failed
    ''' payment cancels the note.
    ''' </summary>
    Friend Function Cust_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                 ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        Dim clngCount As Short
        Dim clngCOUNTMENSAJE As Short
        Dim objDescrAfecta As DataGridView
        Dim MontoItemtotal As Double
        Dim MontoItemprodUnitario As Double
        Dim prodExcen As Char
        Dim MontoRecargo As Double
        Dim Exit_Func As Boolean
        objDescrAfecta = Obji
        Dim param_Control As Integer = 120
        ' Put in front of every item command below, ahead of the tax digit.
        Dim ParentId As String = "d"
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            PFNerror = True
        End If
        BIO_Checkflagf21()
        Thread.Sleep(10)
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim tamDet As Integer = 56
            'Imprime los datos del cliente
            If clinti <> Nothing And cii <> Nothing Then
                clngCount += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(IDpais.ToString + " " + cii, 30), 50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
                'linea del Cliente
                clngCount += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("CLIENTE: " + Strings.Left(UCase(clinti), tamDet - 9), tamDet), 50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
                If clinti.Length > tamDet - 9 Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Mid(UCase(clinti), tamDet - 9 + 1, tamDet), 50)
                End If

                'linea direccion del clientes
                If diri <> Nothing Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left(diri, tamDet), 50)
                    If diri.Length > tamDet Then
                        clngCount += 1
                        Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Mid(diri, tamDet + 1, tamDet), 50)
                    End If
                End If

                'linea telefonos
                If tili <> Nothing Then
                    clngCount += 1
                    Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("Tlf: " + tili, tamDet), 50)
                End If

            End If

            '*****************************NUMERO FACTURA AFECTADA

            clngCount += 1
            ' nota1 and nota2 are printed as the affected invoice number and its date on one
            ' header line, cut to 56 characters. The line is always sent, even when both are
            ' empty.
            Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("Factura Afec: " + nota1 + " - Fecha " + nota2, tamDet), 50)
            '********serial impresora

            clngCount += 1
            ' The printer serial passed in as serialprt1 takes the next header number. After the
            ' pause, PFNerror is checked before any item is sent.
            Exit_Func = SendCmdToLast("i" + Format(clngCount, "00") + Strings.Left("Impresora: " + serialprt1, tamDet), 50)
            Thread.Sleep(50)
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            Dim clngLNG As Integer
            For clngLNG = 0 To objDescrAfecta.Rows.Count - 1

                ' Same lookup on the tax name as for the invoice, but the prefix is a digit: names
                ' 0, 5 and unmatched give "0", names 3 and 4 both give "3".
                If objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(0) Then
                    prodExcen = "0"
                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(1) Then
                    prodExcen = "1"
                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(2) Then
                    prodExcen = "2"
                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(3) Then
                    prodExcen = "3"
                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(4) Then
                    prodExcen = "3"
                ElseIf objDescrAfecta.Item(5, clngLNG).Value = DevTaxNameSTR(5) Then
                    prodExcen = "0"
                Else
                    prodExcen = "0"
                End If

                If IsNumeric(objDescrAfecta.Item(16, clngLNG).Value) Then
                    MontoRecargo = CDbl(objDescrAfecta.Item(16, clngLNG).Value)
                Else
                    MontoRecargo = 0
                End If
                MontoItemprodUnitario = CDbl(objDescrAfecta.Item(3, clngLNG).Value)
                MontoItemtotal = MontoItemprodUnitario * CDbl(objDescrAfecta.Item(0, clngLNG).Value)
                Dim Descripcion As String = objDescrAfecta.Item(2, clngLNG).Value
                If Fis1 Then
                    Descripcion = objDescrAfecta.Item(1, clngLNG).Value.ToString & "-" & objDescrAfecta.Item(2, clngLNG).Value
                End If

                ' A row with quantity 0 or less sends no item or text line. Its surcharge, lot,
                ' warranty and serial lines are still handled below.
                If CDbl(objDescrAfecta.Item(0, clngLNG).Value) <= 0 Then
                    'd 0  000020000 00001000  NotServ
                Else
                    'd 1 100 Desc
                    '4 0000 00001000 0000000160000
                    Dim montoLarg As String = Replace(Replace(Format(MontoItemprodUnitario, IdBsFormat), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    Dim cantidadLarg As String = Replace(Replace(Format(CDbl(objDescrAfecta.Item(0, clngLNG).Value), "00000.000"), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    ' The layout is "d", the tax digit, the price digits, the eight quantity
                    ' digits and the description. For example, quantity 1 adds "00001000".
                    Dim cmdSend As String = ParentId & prodExcen & montoLarg & cantidadLarg & Left(ReemP(Descripcion), param_Control)
                    Dim Conta As Integer = 0
                    Exit_Func = SendCmdToLast(cmdSend, 50)
                    Do
                        Thread.Sleep(20)
                        Conta += 1
                    Loop Until Exit_Func = True Or Conta = 30

                    ' As in the invoice, the wait loop does not send again. A failed send leads to
                    ' the total being recorded, a status read and cancellation.
                    If Conta >= 30 And Not Exit_Func Then
                        TotalWorkBs = MontoItemtotal
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                If MontoRecargo > 0 Then
                    Dim recargoBsLarg As String = Format(MontoRecargo, "00.00")
                    Exit_Func = SendCmdToLast("p-" & Replace(Replace(recargoBsLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                    Thread.Sleep(50)
                    If Exit_Func = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                'cuando el punto de emision es sin cajetin y es subclip
                If Fis3 And Descripcion.Length > param_Control Then
                    Exit_Func = SendCmdToLast("@" + Mid(Descripcion, param_Control + 1, param_Control), 50)
                End If

                If Fis7 And CStr(objDescrAfecta.Item(18, clngLNG).Value) <> "" And CStr(objDescrAfecta.Item(19, clngLNG).Value) <> "" Then
                    Dim Linelote As String = "Lote # " & objDescrAfecta.Item(18, clngLNG).Value & "-" & objDescrAfecta.Item(19, clngLNG).Value
                    Exit_Func = SendCmdToLast("@" + Left(Linelote, param_Control), 50)
                End If

                'agregado el 19DE MAYO2019 GARANTIAS
                If Fis2 And objDescrAfecta.Item(7, clngLNG).Value <> Nothing Then
                    Exit_Func = SendCmdToLast("@ Garantia: " + Strings.Left(objDescrAfecta.Item(7, clngLNG).Value, param_Control), 50)
                End If

                '****************series
                If Strings.Trim(objDescrAfecta.Item(10, clngLNG).Value) <> Nothing And Not PREPARAsERIAL Then
                    'msm producto compuesto de dos series
                    Dim separadortres() As String = Strings.Split(objDescrAfecta.Item(10, clngLNG).Value, "#")
                    Dim clngLNG33 As Integer
                    For clngLNG33 = LBound(separadortres) To UBound(separadortres) - 1
                        Exit_Func = SendCmdToLast("@" + Strings.Left("S/N: " + separadortres(clngLNG33), param_Control), 50)
                        Thread.Sleep(20)
                    Next
                End If

            Next

            'Imprime el pago
            Exit_Func = SendCmdToLast("3", 50)
            Thread.Sleep(50)

            ' "3" goes out after every item line. Here it is followed by a 50 ms pause before its
            ' result is checked.
            If Exit_Func = False Then
                BIO_CancelTR()
                Return False
            End If
            If Fis5 Then
                If SIcodigobarra = True Then
                    Dim CodBarra As String = BIO_CodigoBarra(PedNum, "y")
                    If CodBarra <> "" Then
                        Exit_Func = SendCmdToLast(CodBarra, 50)
                    End If
                End If
            End If

            'Imprime el descuento
            If prdes > 0 Then
                Dim TOTDescBsLarg As String = Format(prdes, "00.00")
                Exit_Func = SendCmdToLast("p-" & Replace(Replace(TOTDescBsLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                Thread.Sleep(50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            'Imprime el Recargo
            If prRec > 0 Then
                Dim TOTRecargoLarg As String = Format(prRec, "00.00")
                Exit_Func = SendCmdToLast("p+" & Replace(Replace(TOTRecargoLarg, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary), 50)
                Thread.Sleep(50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' The only footer line of the credit note. It prints when the message is longer than 2
            ' characters.
            If mensajeNuevo.Length > 2 Then
                clngCOUNTMENSAJE += 1
                Exit_Func = SendCmdToLast("i" + Format(clngCOUNTMENSAJE, "00") + Strings.Left(mensajeNuevo, tamDet), 50)
            End If


            ' Unlike the invoice, a failed "109" send cancels the note right away.
            If Cond_pago = True Then
                Exit_Func = SendCmdToLast("109", 50)
                Thread.Sleep(50)
                If Exit_Func = False Then
                    BIO_CancelTR()
                    Return False
                End If
            Else
                ' A False result from BIO_MediosdePagos also cancels the note, so PFNerror is read
                ' below only after the payment has succeeded.
                If BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0) = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' When PFNerror is clear, the port is closed and True is returned. Otherwise the note
            ' is cancelled only if the status read returns True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            End If
            If BIO_GetReadStatus() = True Then
                BIO_CancelTR()
            End If
            Return False

        Catch ex As Exception
            ' Any exception shows the same message as the invoice, cancels the note, sets PFNerror
            ' and returns False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function
End Class
