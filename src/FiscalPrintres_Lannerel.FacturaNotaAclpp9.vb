' Prints a sale document and a credit note on a fiscal printer by sending text commands one by one
' through SendCmdToLast. The item rows come from a DataGridView. Both methods follow the same
' order: open and check the port, send the customer header lines, send one item command per grid
' row followed by its discount and comment lines, send "3", then apply the global discount and
' surcharge, add the footer lines, settle payment and close the port. The shared PFNerror flag
' carries failure between these steps and the BIO_ routines. A step that cancels calls
' BIO_CancelTR and returns False, while success ends with BIO_Closeport and returns True.
Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Builds a sale document from the grid rows in Obji and the customer, payment and footer
    ''' values passed in. Only commands whose flag is tested can stop it early: the name, the ID,
    ''' each item, each discount, the surcharge and "3". It returns True only when PFNerror is still
    ''' False after payment.
    ''' </summary>
    Friend Function ACLPP9_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String, ByVal NmontoIGTF As Double) As Boolean
        ' Obji must be a DataGridView. The CType runs before the Try block, so a wrong type throws
        ' to the caller instead of showing the message box.
        Dim ObjGrid As DataGridView = CType(Obji, DataGridView)
        Dim preciCol As Integer = 3 'columna precio col4(3)
        Dim qty As Integer = 0 'columna Qty col1(0)
        Dim codI As Integer = 1 'codigo del Articulo
        Dim coDetal As Integer = 2 'descrip del articulo
        Dim TasaI As Integer = 5 'Col del tasa IVA
        ' Column 16 holds a per-row discount, and a cell that is not numeric counts as no
        ' discount.
        Dim prDesc As Integer = 16
        Dim Lote As Integer = 18 ' col de Lotes producto
        Dim NroLote As Integer = 19 'Col del Numero
        Dim impDesc As Double
        Dim impRec As Double
        Dim prod As Double
        Dim Tasaim As String
        Dim NumItem As Double
        Dim NumColet As Integer
        Dim Contador As Integer
        Dim SubTotal As Double
        Dim formas As String
        Dim autori1 As Short
        Dim autori2 As Short
        Dim exter As Short
        Dim flag As Boolean
        ' Prfis caps every description and comment text sent below at 120 characters.
        Dim Prfis As Integer = 120
        ' Nega is the fixed text after "G" in every item command; the credit-note method uses "C+"
        ' here.
        Dim Nega As String = "F+" 'estado de los articulos
        Dim St As Double
        Dim Sumapro As Double
        Dim loteStr As String
        Dim triga As Double
        Dim linea As Integer
        Dim Con As Integer = 0
        Dim txt As String
        Dim Regnacpr As Double

        ' PFNerror is shared with the other BIO_ routines. This method sets it to True on a bad
        ' read status but does not clear it, so the check below also reacts to a value already set
        ' on entry.
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            PFNerror = True
        End If
        BIO_Checkflagf21()

        System.Threading.Thread.Sleep(20)

        ' When the port check failed, the document is cancelled before anything is printed.
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim Acumcli As Integer = 48
            Dim tex As String

            Dim i As Integer
            Dim j As Integer

            ' A String compared with Nothing in VB treats Nothing and "" alike. The whole customer
            ' block is skipped when either the name or the ID is empty, and then no name or ID is
            ' sent at all.
            If clinti <> Nothing And cii <> Nothing Then
                ' The ID is cut to 30 characters and the name to 34, and a failure on either one
                ' cancels the document.
                flag = SendCmdToLast("iR*" & Left(cii, 30), 50) 'Envio CI RIF <------
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
                flag = SendCmdToLast("iS*" & Left(clinti, 34), 50) 'Envio Nombre <------
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' A name longer than 34 characters gets an extra header line "i00" with the
                ' uppercased text from character 35 on, up to 48 characters.
                If Len(clinti) > 34 Then
                    flag = SendCmdToLast("i00" & Mid(UCase(clinti), 35, Acumcli), 50)
                End If
                ' autori1 numbers the header lines "i01", "i02" and so on. The address uses 48
                ' characters per line, and a second line with characters 49 to 96 is sent only
                ' when it is longer than 48 characters.
                If diri <> Nothing Then
                    autori1 = autori1 + 1
                    flag = SendCmdToLast("i" & Format(autori1, "00") & Left(diri, Acumcli), 50)
                    ' Example: a 60-character address is sent as i01 with characters 1 to 48 and
                    ' i02 with characters 49 to 60; text past character 96 is never sent.
                    If Len(diri) > Acumcli Then
                        autori1 = autori1 + 1
                        flag = SendCmdToLast("i" & Format(autori1, "00") & Mid(diri, Acumcli + 1, Acumcli), 50)
                    End If
                End If
                ' The phone and the operator share one header line that is cut to 48 characters,
                ' so a long phone number can push the operator off the line.
                txt = ""
                If tili <> Nothing Then
                    txt = txt & "Tlf: " & tili & " "
                End If
                If OperadorDiariodeTurno <> "" Then
                    txt = txt & "Operador: " & OperadorDiariodeTurno
                End If
                If txt <> "" Then
                    autori1 = autori1 + 1
                    flag = SendCmdToLast("i" & Format(autori1, "00") & Left(txt, Acumcli), 50)
                End If
            End If

            tex = ""

            ' The order text keeps at most 19 characters plus two spaces, and the vendor text at
            ' most 29. For example, "Pedido: 1234" plus two spaces plus "Vend: ANA" fits on one
            ' line, and the final Left keeps any result within 48. vendedor must not be Nothing,
            ' since .Length would throw into the Catch block.
            tex = Left("Pedido: " & PedNum, 19) + "  "
            If vendedor.Length > 2 Then
                tex = tex & Left("Vend: " & vendedor, Acumcli - 19)
            End If
            autori1 = autori1 + 1
            flag = SendCmdToLast("i" & Format(autori1, "00") & Left(tex, Acumcli), 50)
            tex = ""
            ' The Bultos text keeps at most 15 characters plus a space, and the Transp text at
            ' most 32 (48 minus 16), so both fit on one 48-character line. The line is sent only
            ' when at least one of them added text.
            If CajasBul <> Nothing Then
                tex = Left("Bultos: " & CajasBul, 15) & " "
            End If
            If Transporte <> "" Then
                tex = tex & Left("Transp: " & Transporte, Acumcli - 16)
            End If
            If tex.Length > 1 Then
                autori1 = autori1 + 1
                flag = SendCmdToLast("i" & Format(autori1, "00") & Left(tex, Acumcli), 50)
            End If

            ' The payment-condition line is added only while autori1 is below 9. When Cond_pago is
            ' True it is the credit text with FechaVence, otherwise the cash text.
            If autori1 < 9 Then
                autori1 = autori1 + 1
                flag = SendCmdToLast("i" & Format(autori1, "00") & Left(tex, Acumcli), 50)
                If Cond_pago = True Then
                    flag = SendCmdToLast("i" & Format(autori1, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, Acumcli), 50)
                Else
                    flag = SendCmdToLast("i" & Format(autori1, "00") & Left("VENTA DE CONTADO", Acumcli), 50)
                End If
            End If


            System.Threading.Thread.Sleep(50)

            ' A PFNerror raised during the header stage stops the document before any item is
            ' sent.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            ' The tax text in column 5 is matched against DevTaxNameSTR entries 0, 1, 2, 3 and 5,
            ' which give the codes "0" to "4" in that order. Text that matches none of them falls
            ' back to "0".
            For i = 0 To ObjGrid.Rows.Count - 1
                If ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(0) Then
                    Tasaim = "0"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(1) Then
                    Tasaim = "1"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(2) Then
                    Tasaim = "2"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(3) Then
                    Tasaim = "3"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(5) Then
                    Tasaim = "4"
                Else
                    Tasaim = "0"
                End If
                ' prod is reset for each row so that one row's discount never carries over to the
                ' next.
                prod = 0
                If IsNumeric(ObjGrid.Item(prDesc, i).Value) Then
                    prod = ObjGrid.Item(prDesc, i).Value
                End If
                ' Price and quantity cells are converted implicitly, so a price that is not
                ' numeric throws into the Catch block and cancels the document.
                SubTotal = ObjGrid.Item(preciCol, i).Value
                NumItem = SubTotal * CDbl(ObjGrid.Item(qty, i).Value)
                loteStr = ObjGrid.Item(coDetal, i).Value
                ' With Fis1 set, the item code is put in front of the description between bars;
                ' for example, code 77 and "ARROZ" give "|77|ARROZ".
                If Fis1 = True Then
                    loteStr = "|" + ObjGrid.Item(codI, i).Value.ToString + "|" & ObjGrid.Item(coDetal, i).Value
                End If
                Dim TxCar As String = ""

                ' A quantity of zero or less prints the description only as an "@" text line.
                ' Otherwise the item command is "G", then Nega, the tax code, the price with two
                ' decimals, "||", the quantity with three decimals, "||" and the description. For
                ' example, price 12.5, quantity 2 and tax "1" give "GF+112.50||2.000||ARROZ".
                If CDbl(ObjGrid.Item(0, i).Value) <= 0 Then
                    TxCar = "@" & Left(ReemP(loteStr), Prfis)
                Else
                    Dim str1 As String = Format(SubTotal, "0.00")
                    Dim str2 As String = Format(CDbl(ObjGrid.Item(0, i).Value), "0.000")
                    TxCar = "G" & Nega & Tasaim & str1 & "||" & str2 & "||" & Left(ReemP(loteStr), Prfis)
                End If
                ' flag is not re-read inside the inner loop. A failed send therefore waits 40
                ' passes of 40 ms, and on the first attempt (Tren = 1) the outer loop sends the
                ' command again. Con is not reset, so the second attempt waits one more pass. A
                ' second failure cancels the document and returns False.
                Con = 0
                Dim Tren As Byte = 0
                Do
                    Tren = Tren + 1
                    flag = SendCmdToLast(TxCar, 50)
                    Do
                        System.Threading.Thread.Sleep(40)
                        Con = Con + 1
                    Loop Until flag = True Or Con >= 40

                    If Con >= 40 And flag = False Then
                        If BIO_GetReadStatus() = False Then
                        End If
                        If Tren <> 1 Then
                            BIO_CancelTR()
                            Return False
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                ' The row discount is sent right after that row's item command, formatted to two
                ' decimals; for example, 10 gives "GP-*10.00".
                If prod > 0 Then 'Envio Descuento de Renglon <------
                    Dim DescuRen = Format(prod, "0.00")
                    flag = SendCmdToLast("GP-*" & DescuRen, 50)
                    System.Threading.Thread.Sleep(50)
                    If flag = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' With Fis3 set, characters 121 to 240 of a long description go out as a second
                ' "@" line.
                If Fis3 = True And loteStr.Length > Prfis Then
                    flag = SendCmdToLast("@" & Mid(loteStr, Prfis + 1, Prfis), 50)
                End If
                ' Both lot columns must be non-empty; for example, "A12" and "3" give "@Lote #
                ' A12-3".
                If Fis7 = True And CStr(ObjGrid.Item(Lote, i).Value) <> "" And CStr(ObjGrid.Item(NroLote, i).Value) <> "" Then
                    Dim ss As String = "Lote # " & ObjGrid.Item(Lote, i).Value & "-" & ObjGrid.Item(NroLote, i).Value
                    flag = SendCmdToLast("@" & Left(ss, Prfis), 50)
                End If
                ' With Fis2 set, a non-empty column 7 is printed as a warranty text line.
                If Fis2 = True And ObjGrid.Item(7, i).Value <> Nothing Then
                    flag = SendCmdToLast("@ Garantia: " & Left(ObjGrid.Item(7, i).Value, Prfis), 50)
                End If
                ' Column 10 holds serials joined by "#". The loop stops one short of UBound, so
                ' each serial must be followed by "#": "A1#B2#" prints "S/N: A1" and "S/N: B2",
                ' while text without any "#" prints nothing.
                If Trim(ObjGrid.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim resulta() As String = Split(ObjGrid.Item(10, i).Value, "#")
                    For linea = LBound(resulta) To UBound(resulta) - 1
                        flag = SendCmdToLast("@" & Left("S/N: " & resulta(linea), Prfis), 50)
                        System.Threading.Thread.Sleep(20)
                    Next linea
                End If


                ' A per-row barcode is sent only when SIcodigobarra and Fis6 are set and
                ' CodPartfis is above zero, and only when BIO_CodigoBarra returns text.
                If SIcodigobarra = True Then 'imprimir codigo QR para extraer codigo
                    If Fis6 = True And CodPartfis > 0 Then
                        Dim txcod As String = BIO_CodigoBarra(PrepareCodeClic(ObjGrid.Item(1, i).Value, ObjGrid.Item(0, i).Value, PedNum, i), "Y")
                        If txcod <> "" Then
                            flag = SendCmdToLast(txcod, 50)
                        End If
                    End If
                End If
            Next i

            ' CuponDesc must hold at least three "|" fields, since fields 1 and 2 are read; for
            ' example, "X|10%|PROMO" prints "*** DCTO 10% - PROMO ***".
            If CuponDesc <> "" Then
                Dim CuponSpl() As String
                CuponSpl = Split(CuponDesc, "|")
                flag = SendCmdToLast("@" & Left("*** DCTO " & CuponSpl(1) & " - " & CuponSpl(2) & " ***", Prfis), 50)
            End If
            ' "3" is sent once after all rows, and a failure here cancels the document.
            flag = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(10)
            If flag = False Then
                BIO_CancelTR()
                Return False
            End If
            ' With Fis5 and SIcodigobarra set, one barcode built from PedNum follows the "3"
            ' command.
            If Fis5 = True Then
                If SIcodigobarra = True Then 'imprimir codigo QR para extraer codigo
                    Dim txcod As String = BIO_CodigoBarra(PedNum, "y")
                    If txcod <> "" Then
                        flag = SendCmdToLast(txcod, 50)
                    End If
                End If
            End If
            ' The global discount and surcharge use the same GP- and GP+ form as the row discount;
            ' for example, a prdes of 5 sends "GP-*5.00". Zero or negative values send nothing.
            If prdes > 0 Then
                Dim DescuRen = Format(prdes, "0.00")
                flag = SendCmdToLast("GP-*" & DescuRen, 50)
                System.Threading.Thread.Sleep(10)
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim DescuRen = Format(prRec, "0.00")
                flag = SendCmdToLast("GP+*" & DescuRen, 50)
                System.Threading.Thread.Sleep(10)
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' Footer lines are numbered by autori2 from 01, separately from the header counter
            ' autori1. mensajeNuevo must not be Nothing, because .Length would throw.
            If mensajeNuevo.Length > 2 Then
                autori2 = autori2 + 1
                flag = SendCmdToLast("i" & Format(autori2, "00") & Left(mensajeNuevo, Acumcli), 50)
            End If
            ' FisMsgDynamic is split like the address: characters 1 to 48 go on one line, and
            ' characters 49 to 96 go on a second line only when the text is longer than 48.
            If FisMsgDynamic.Length > 2 Then
                autori2 = autori2 + 1
                flag = SendCmdToLast("i" & Format(autori2, "00") & Left(FisMsgDynamic.ToString(), Acumcli), 50)

                If FisMsgDynamic.Length > Acumcli Then
                    autori2 = autori2 + 1
                    flag = SendCmdToLast("i" & Format(autori2, "00") & Mid(FisMsgDynamic.ToString(), Acumcli + 1, Acumcli), 50)
                End If
            End If
            ' With Fis8 set, the line built by ColetillaTasaCambioFiscal from MontoApagar is added
            ' as another footer line.
            If Fis8 = True Then
                autori2 = autori2 + 1
                flag = SendCmdToLast("i" & Format(autori2, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), Acumcli), 50)
            End If

            ' BIO_ExtraDatosdePagos receives the payment details and the current footer number, so
            ' its lines can follow the ones above.
            BIO_ExtraDatosdePagos(MontosPagadosDet, autori2)

            ' Cash sales, and credit sales with IGTF above zero, go through BIO_MediosdePagos. A
            ' credit sale without IGTF sends "109" instead.
            If Cond_pago = False Then
                flag = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            Else
                If NmontoIGTF > 0 Then
                    flag = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    flag = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            End If
            ' Only the payment result is turned into PFNerror here; the footer sends above do not
            ' affect the outcome.
            If Not flag Then PFNerror = True

            ' "199" is sent only when VlFlag50 equals 1, and its result is not checked.
            If VlFlag50 = 1 Then
                flag = SendCmdToLast("199", 50)
            End If
            ' The port is closed only on success. On failure the document is cancelled only if
            ' BIO_GetReadStatus still reports True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            End If
            If BIO_GetReadStatus() = True Then
                BIO_CancelTR()
            End If
            Return False
        Catch ex As Exception
            ' Any exception inside the Try block, including bad cell conversions, shows this
            ' message, cancels the document and sets PFNerror.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a credit note from the same grid layout as the sale method. It also sends the
    ''' origin-invoice fields nota1, serialprt1 and nota2, and a customer name and ID that default
    ''' to "No Aplica". There is no coupon, per-row barcode, dynamic message or exchange-rate line.
    ''' </summary>
    Friend Function ACLPP9_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        Dim ObjGrid As DataGridView = CType(Obji, DataGridView)
        Dim preciCol As Integer = 3 'columna precio col4(3)
        Dim qty As Integer = 0 'columna Qty col1(0)
        Dim codI As Integer = 1 'codigo del Articulo
        Dim coDetal As Integer = 2 'descrip del articulo
        Dim TasaI As Integer = 5 'Col del tasa IVA
        Dim prDesc As Integer = 16
        Dim Lote As Integer = 18 ' col de Lotes producto
        Dim NroLote As Integer = 19 'Col del Numero
        Dim impDesc As Double
        Dim impRec As Double
        Dim prod As Double
        Dim Tasaim As String
        Dim NumItem As Double
        Dim NumColet As Integer
        Dim Contador As Integer
        Dim SubTotal As Double
        Dim formas As String
        Dim autori1 As Short
        Dim autori2 As Short
        Dim exter As Short
        Dim flag As Boolean
        Dim Prfis As Integer = 120
        Dim Nega As String = "C+" 'estado de los articulos
        Dim St As Double
        Dim Sumapro As Double
        Dim loteStr As String
        Dim triga As Double
        Dim linea As Integer
        Dim Con As Integer = 0
        Dim txt As String
        Dim Regnacpr As Double

        ' After a bad read status it waits 100 ms, calls BIO_IniciarPuertosInForze and reads the
        ' status again. Only that second reading decides PFNerror, so a successful retry clears
        ' it.
        BIO_Iniciopts()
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

        BIO_Checkflagf21()
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim Acumcli As Integer = 48
            Dim tex As String

            Dim i As Integer
            Dim j As Integer

            ' Empty or Nothing values become "No Aplica", so the name and the ID are always sent
            ' here, with the name first.
            If clinti = "" Then
                clinti = "No Aplica"
            End If
            If cii = "" Then
                cii = "No Aplica"
            End If
            flag = SendCmdToLast("iS*" & Left(clinti, 34), 50) 'Envio Nombre <------
            If flag = False Then
                BIO_CancelTR()
                Return False
            End If
            flag = SendCmdToLast("iR*" & Left(cii, 30), 50) 'Envio CI RIF <------
            If flag = False Then
                BIO_CancelTR()
                Return False
            End If

            ' The origin fields are sent as iF* (nota1, up to 15 characters), iI* (serialprt1, up
            ' to 32) and iD*. A failure sets PFNerror instead of returning, and the check after
            ' the header lines then cancels.
            If serialprt1 = "" Then
                serialprt1 = "No Aplica"
            End If
            flag = SendCmdToLast("iF*" & Left(nota1, 15), 50) 'Envio Fecha Factura Origen de la Devolucion
            If flag = False Then
                PFNerror = True
            End If

            flag = SendCmdToLast("iI*" & Left(serialprt1, 32), 50) 'Envio Serial del Fiscal Modelo+Nro de Serial <------
            If flag = False Then
                PFNerror = True
            End If

            ' iD* takes the first 6 and the last 2 characters of nota2. For example, "00012345"
            ' stays "00012345", while "0001234567" becomes "00012367".
            flag = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50) 'Envio Numero de Factura Origen de la Devolucion
            If flag = False Then
                PFNerror = True
            End If
            ' The address and the phone/operator line follow the same 48-character rules as the
            ' sale document.
            If diri <> Nothing Then
                autori1 = autori1 + 1
                flag = SendCmdToLast("i" & Format(autori1, "00") & Left(diri, Acumcli), 50)
                If Len(diri) > Acumcli Then
                    autori1 = autori1 + 1
                    flag = SendCmdToLast("i" & Format(autori1, "00") & Mid(diri, Acumcli + 1, Acumcli), 50)
                End If
            End If
            txt = ""
            If tili <> Nothing Then
                txt = txt & "Tlf: " & tili & " "
            End If
            If OperadorDiariodeTurno <> "" Then
                txt = txt & "Operador: " & OperadorDiariodeTurno
            End If
            If txt <> "" Then
                autori1 = autori1 + 1
                flag = SendCmdToLast("i" & Format(autori1, "00") & Left(txt, Acumcli), 50)
            End If
            System.Threading.Thread.Sleep(50)
            ' This check also catches failures of the iF*, iI* and iD* commands above.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            ' Same tax-text to code mapping as the sale document.
            For i = 0 To ObjGrid.Rows.Count - 1
                If ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(0) Then
                    Tasaim = "0"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(1) Then
                    Tasaim = "1"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(2) Then
                    Tasaim = "2"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(3) Then
                    Tasaim = "3"
                ElseIf ObjGrid.Item(TasaI, i).Value = DevTaxNameSTR(5) Then
                    Tasaim = "4"
                Else
                    Tasaim = "0"
                End If
                prod = 0
                If IsNumeric(ObjGrid.Item(prDesc, i).Value) Then
                    prod = ObjGrid.Item(prDesc, i).Value
                End If
                SubTotal = ObjGrid.Item(preciCol, i).Value
                NumItem = SubTotal * CDbl(ObjGrid.Item(qty, i).Value)
                loteStr = ObjGrid.Item(coDetal, i).Value
                If Fis1 = True Then
                    loteStr = "|" + ObjGrid.Item(codI, i).Value.ToString + "|" & ObjGrid.Item(coDetal, i).Value
                End If
                ' Rows with a quantity of zero or less send no item command and no text line.
                If CDbl(ObjGrid.Item(qty, i).Value) <= 0 Then
                Else
                    Dim str1 As String = Format(SubTotal, "0.00")
                    Dim str2 As String = Format(CDbl(ObjGrid.Item(qty, i).Value), "0.000")
                    Dim TxCar As String = "G" & Nega & Tasaim & str1 & "||" & str2 & "||" & Left(ReemP(loteStr), Prfis)
                    ' There is no second send here. A failed item waits 30 passes of 20 ms, copies
                    ' that row's price times quantity into TotalWorkBs, then cancels and returns
                    ' False.
                    Con = 0
                    flag = SendCmdToLast(TxCar, 50)
                    Do
                        System.Threading.Thread.Sleep(20)
                        Con = Con + 1
                    Loop Until flag = True Or Con = 30

                    If Con >= 30 And flag = False Then
                        TotalWorkBs = NumItem
                        If BIO_GetReadStatus() = False Then
                        End If
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Row discount, long description, lot, warranty and serial lines follow the same
                ' rules as the sale document.
                If prod > 0 Then 'Envio Descuento de Renglon <------
                    Dim DescuRen = Format(prod, "0.00")
                    flag = SendCmdToLast("GP-*" & DescuRen, 50)
                    System.Threading.Thread.Sleep(50)
                    If flag = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                If Fis3 = True And loteStr.Length > Prfis Then
                    flag = SendCmdToLast("@" & Mid(loteStr, Prfis + 1, Prfis), 50)
                End If
                If Fis7 = True And CStr(ObjGrid.Item(Lote, i).Value) <> "" And CStr(ObjGrid.Item(NroLote, i).Value) <> "" Then
                    Dim ss As String = "Lote # " & ObjGrid.Item(Lote, i).Value & "-" & ObjGrid.Item(NroLote, i).Value
                    flag = SendCmdToLast("@" & Left(ss, Prfis), 50)

                End If
                If Fis2 = True And ObjGrid.Item(7, i).Value <> Nothing Then
                    flag = SendCmdToLast("@ Garantia: " & Left(ObjGrid.Item(7, i).Value, Prfis), 50)

                End If

                ' As in the sale document, each serial in column 10 must be followed by "#" to be
                ' printed.
                If Trim(ObjGrid.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim resulta() As String = Split(ObjGrid.Item(10, i).Value, "#")
                    For linea = LBound(resulta) To UBound(resulta) - 1
                        flag = SendCmdToLast("@" & Left("S/N: " & resulta(linea), Prfis), 50)
                        System.Threading.Thread.Sleep(20)
                    Next linea
                End If

            Next i
            ' "3" is sent once after all rows, and a failure cancels the note.
            flag = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If flag = False Then
                BIO_CancelTR()
                Return False
            End If
            ' The barcode from PedNum is sent only when Fis5 and SIcodigobarra are set and text is
            ' returned.
            If Fis5 = True Then
                If SIcodigobarra = True Then 'imprimir codigo QR para extraer codigo
                    Dim txcod As String = BIO_CodigoBarra(PedNum, "y")
                    If txcod <> "" Then
                        flag = SendCmdToLast(txcod, 50)
                    End If
                End If
            End If

            ' The global discount and surcharge are sent as GP- and GP+ with two decimals, after
            ' "3".
            If prdes > 0 Then
                Dim DescuRen = Format(prdes, "0.00")
                flag = SendCmdToLast("GP-*" & DescuRen, 50)
                System.Threading.Thread.Sleep(50)
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim DescuRen = Format(prRec, "0.00")
                flag = SendCmdToLast("GP+*" & DescuRen, 50)
                System.Threading.Thread.Sleep(50)
                If flag = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' The optional message is numbered by exter from 01. mensajeNuevo must not be Nothing.
            If mensajeNuevo.Length > 2 Then
                exter = exter + 1
                flag = SendCmdToLast("i" & Format(exter, "00") & Left(mensajeNuevo, Acumcli), 50)
            End If

            ' Payment is routed as in the sale document: BIO_MediosdePagos for cash or IGTF above
            ' zero, otherwise "109".
            If Cond_pago = False Then
                flag = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            Else
                If NmontoIGTF > 0 Then
                    flag = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    flag = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            End If
            If Not flag Then PFNerror = True

            If VlFlag50 = 1 Then
                flag = SendCmdToLast("199", 50)
            End If

            ' Success closes the port; otherwise the note is cancelled only while
            ' BIO_GetReadStatus reports True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            End If
            If BIO_GetReadStatus() = True Then
                BIO_CancelTR()
            End If
            Return False
        Catch ex As Exception
            ' Exceptions cancel the note, set PFNerror and return False after the message box.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

End Class
