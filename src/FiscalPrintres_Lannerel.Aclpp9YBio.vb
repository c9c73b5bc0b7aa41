' Drives a fiscal printer through text commands to print a debit note (ACLPP9_LegNotaDebito) and a
' sales invoice (BIO_Legal) from the rows of a DataGridView. Both follow the same order: open and
' check the port, send numbered customer header lines, send one sale command per row plus optional
' comment lines, close item entry with "3", apply footer discount and surcharge, print footer
' messages, then register payment and close the port. Every command goes through SendCmdToLast.
' The shared PFNerror flag collects failures that do not stop the document on the spot, and it is
' tested after the header and again after payment. Most early exits call BIO_CancelTR before
' returning False.
Imports System.Math

Partial Public Class FiscalPrintres_Lannerel



#Region "Funciones para Control de Impresoras Fiscales BIOMETRICA"

#Region "Protocolo 9"

    ''' <summary>
    ''' Returns True only when PFNerror is still False after payment, and only then is the port
    ''' closed with BIO_Closeport. Columns read from the grid: 0 quantity, 1 code, 2 description, 3
    ''' net price, 5 tax name, 7 warranty, 10 serials, 16 item amount, 18 and 19 lot.
    ''' </summary>
    Friend Function ACLPP9_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet As String(), ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        BIO_Iniciopts()
        ' PFNerror is assigned here only when the first status read is true. In that case the
        ' ports are reopened after 100 ms and the second read decides. When the first read is
        ' false, whatever PFNerror already held is kept and decides the check below.
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        BIO_Checkflagf21()
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try

            Dim long_imprt As Integer = 48
            Dim dg As DataGridView = CType(Obji, DataGridView)
            Dim A As Double
            Dim tasa As Char
            Dim res_BIO As Boolean
            Dim numcor As Short
            Dim numcor2 As Short
            Dim long_linesN As Integer = 120
            Dim tipodoc As String = "D+"

            ' An empty name or ID becomes "No Aplica", so both header commands always carry text.
            ' The name is cut to 34 characters and the ID to 30, and a failed send of either
            ' cancels the document at once.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            res_BIO = SendCmdToLast("iS*" + Left(clinti, 34), 50)  'razon social
            If res_BIO = False Then
                BIO_CancelTR()
                Return False
            End If

            res_BIO = SendCmdToLast("iR*" + Left(cii, 30), 50) 'RIF-C.I.
            If res_BIO = False Then
                BIO_CancelTR()
                Return False
            End If

            ' Failures of the next three commands only set PFNerror. The document is cancelled
            ' later, after the address and phone lines have also been sent.
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            res_BIO = SendCmdToLast("iF*" + Left(nota1, 15), 50) 'Serial de la maquina Fiscal y del Reg Mercantil 15 alfanum.
            If res_BIO = False Then
                PFNerror = True
            End If

            res_BIO = SendCmdToLast("iI*" + Left(serialprt1, 32), 50) 'Nombre lógico y serial de la impresora fiscal 32 alfanumérico.
            If res_BIO = False Then
                PFNerror = True
            End If

            ' Joins the first six and the last two characters of nota2. For a 10-character value,
            ' characters 1–6 and 9–10 are sent.
            res_BIO = SendCmdToLast("iD*" + Left(nota2, 6) + Right(nota2, 2), 50) 'Fecha de instalación y hora de ins, 8 dígitos.
            If res_BIO = False Then
                PFNerror = True
            End If

            ' numcor starts at 0 as a Short, so the first numbered header line is "i01". The
            ' results of these numbered lines are not checked.
            If diri <> Nothing Then
                numcor += 1
                res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(diri, long_imprt), 50)
                ' An address longer than 48 characters continues on the next numbered line with
                ' characters 49–96. Anything past that is not printed.
                If diri.Length > long_imprt Then
                    numcor += 1
                    res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Mid(diri, long_imprt + 1, long_imprt), 50)
                End If
            End If

            Dim st As String = ""
            ' Phone and operator share one line cut to 48 characters, so a long phone value can
            ' push the operator text off the line.
            If tili <> Nothing Then st = st + "Tlf: " + tili + " "
            If OperadorDiariodeTurno <> "" Then st = st + "Operador: " + OperadorDiariodeTurno
            If st <> "" Then
                numcor += 1
                res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(st, long_imprt), 50)
            End If

            System.Threading.Thread.Sleep(50)
            ' Catches any failure left by the iF, iI and iD commands above.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If

            Dim k As Integer
            For k = 0 To dg.Rows.Count - 1
                ' Column 5 is matched against DevTaxNameSTR entries 0, 1, 2, 3 and 5, giving rate
                ' codes "0" to "4". Entry 4 is never compared, and unmatched text prints as rate
                ' "0".
                If dg.Item(5, k).Value = DevTaxNameSTR(0) Then 'Exento
                    tasa = "0"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(1) Then
                    tasa = "1"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(2) Then  'Contribuye Excepto Aseo Urbano
                    tasa = "2"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(3) Then  'Excenta con porciones Gravadas
                    tasa = "3"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(5) Then  'Imp. Alicuota Reducida
                    tasa = "4"
                Else
                    tasa = "0"
                End If

                Dim dRec As Double = 0
                ' Non-numeric text in column 16 leaves dRec at 0, so no per-item "GP-*" is sent
                ' for that row.
                If IsNumeric(dg.Item(16, k).Value) Then dRec = dg.Item(16, k).Value
                Dim prNeto As Double = dg.Item(3, k).Value
                Dim nmbr As String = dg.Item(2, k).Value
                ' With Fis1, the code from column 1 is placed between pipes ahead of the
                ' description, e.g. "|A12|Tornillo".
                If Fis1 Then nmbr = "|" & dg.Item(1, k).Value.ToString & "|" & dg.Item(2, k).Value
                ' A (price times quantity) is used only to set TotalWorkBs when an item fails.
                A = prNeto * CDbl(dg.Item(0, k).Value) 'quitar iva total sin iva
                ' Rows with quantity 0 or below send no sale command in a debit note. Their
                ' comment lines further down (continuation, lot, warranty, serials) can still
                ' print.
                If CDbl(dg.Item(0, k).Value) <= 0.0 Then  ' -- LINEAS PARA DEVOLUCIONES 
                Else

                    Dim precio As String = Format(prNeto, "0.00")
                    Dim Cant As String = Format(CDbl(dg.Item(0, k).Value), "0.000")

                    ' Example: rate "1", price 12.5, quantity 2 and description "Tornillo" give
                    ' "GD+112.50||2.000||Tornillo". The description passes through ReemP and is
                    ' cut to 120 characters.
                    Dim S0 As String = "G" & tipodoc & tasa & precio & "||" & Cant & "||" & Left(ReemP(nmbr), long_linesN)
                    Dim contE As Integer = 0
                    res_BIO = SendCmdToLast(S0, 50)
                    ' res_BIO is not re-read inside this loop. It ends after one 20 ms pause on
                    ' success, or after 30 pauses (about 600 ms) on failure, before the check
                    ' below.
                    Do
                        System.Threading.Thread.Sleep(20)
                        contE += 1
                    Loop Until res_BIO = True Or contE = 30
                    ' A failed item stores its amount in TotalWorkBs, reads the status and cancels
                    ' the document.
                    If contE >= 30 And res_BIO = False Then
                        TotalWorkBs = A
                        Dim RetPF As Boolean = BIO_GetReadStatus()
                        BIO_CancelTR()
                        res_BIO = False
                        Return False
                    End If
                End If

                ' A positive column-16 amount is sent right after its item as "GP-*" with two
                ' decimals. A failed send cancels.
                If dRec > 0 Then
                    Dim Recargo As String = Format(dRec, "0.00")
                    res_BIO = SendCmdToLast("GP-*" + Recargo, 50) 'recargo
                    System.Threading.Thread.Sleep(50)

                    If res_BIO = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' With Fis3, a description longer than 120 characters prints characters 121–240 as
                ' an "@" comment line. Anything beyond that is dropped.
                If Fis3 And nmbr.Length > long_linesN Then 'complemento de linea
                    res_BIO = SendCmdToLast("@" + Mid(nmbr, long_linesN + 1, long_linesN), 50)
                End If

                ' Lot text is printed only when both columns 18 and 19 are non-empty, joined with
                ' "-".
                If Fis7 And CStr(dg.Item(18, k).Value) <> "" And CStr(dg.Item(19, k).Value) <> "" Then  'muestra el lote en la factura
                    Dim lote As String = "Lote # " & dg.Item(18, k).Value & "-" & dg.Item(19, k).Value
                    res_BIO = SendCmdToLast("@" + Left(lote, long_linesN), 50)
                End If

                If Fis2 And dg.Item(7, k).Value <> Nothing Then 'Muestra la garantia en los item facturados
                    res_BIO = SendCmdToLast("@ Garantia: " + Left(dg.Item(7, k).Value, long_linesN), 50)
                End If

                ' Serials in column 10 are split on "#" and the text after the last "#" is not
                ' printed. "111#222#" prints 111 and 222, while "111#222" prints only 111.
                If Trim(dg.Item(10, k).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim ListSerials() As String = Split(dg.Item(10, k).Value, "#") 'imprime serieales 
                    For jk As Integer = LBound(ListSerials) To UBound(ListSerials) - 1
                        res_BIO = SendCmdToLast("@" + Left("S/N: " + ListSerials(jk), long_linesN), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

            Next


            'Finaliza Lectura
            res_BIO = SendCmdToLast("3", 50)
            ' Item entry must be closed with "3" before footer adjustments and payment. A failed
            ' close cancels the document.
            System.Threading.Thread.Sleep(50)
            If res_BIO = False Then
                BIO_CancelTR()
                Return False
            End If


            ' The order-number barcode result is not checked.
            If Fis5 Then 'muestra codigo de barra
                If SIcodigobarra Then
                    Dim mens_cbb As String = BIO_CodigoBarra(PedNum, "y")
                    If mens_cbb <> "" Then
                        res_BIO = SendCmdToLast(mens_cbb, 50)
                    End If
                End If
            End If

            ' The footer discount goes as "GP-*" and the surcharge as "GP+*", each with two
            ' decimals. Zero or negative values are skipped, and a failed send cancels.
            If prdes > 0.0 Then 'descuento pie de factura 
                Dim Total_Descuento As String = Format(prdes, "0.00")
                res_BIO = SendCmdToLast("GP-*" + Total_Descuento, 50)
                System.Threading.Thread.Sleep(50)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0.0 Then 'recargo pie de factura
                Dim Total_Recargo As String = Format(prRec, "0.00")
                res_BIO = SendCmdToLast("GP+*" + Total_Recargo, 50)
                System.Threading.Thread.Sleep(50)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' numcor2 counts footer lines separately from the header, so the first footer line is
            ' again "i01". mensajeNuevo must not be Nothing, since reading its Length would raise
            ' and end in the catch block.
            If mensajeNuevo.Length > 2 Then
                numcor2 += 1
                res_BIO = SendCmdToLast("i" + Format(numcor2, "00") + Left(mensajeNuevo, long_imprt), 50)
            End If

            ' With Cond_pago and no IGTF amount, payment is closed with the single command "109".
            ' Every other case goes through BIO_MediosdePagos with the paid amounts.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    res_BIO = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    res_BIO = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If

            Else
                res_BIO = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' The payment result is the only failure that reaches PFNerror this late.
            If Not res_BIO Then PFNerror = True


            ' "199" is sent only when VlFlag50 is 1, and its result is not checked.
            If VlFlag50 = 1 Then
                res_BIO = SendCmdToLast("199", 50)
            End If


            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                ' On failure, BIO_CancelTR is sent only if the status read reports true. The port
                ' is not closed on this path.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If


        Catch ex As Exception
            ' Any exception, including bad grid values in the conversions above, shows a message,
            ' cancels and leaves PFNerror set.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints an "F+" invoice with header lines up to 40 characters and descriptions up to 127.
    ''' Unlike the debit note, each item command and the closing "3" get one retry before the
    ''' document is cancelled.
    ''' </summary>
    Friend Function BIO_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet As String(), ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String, ByVal NmontoIGTF As Double) As Boolean
        BIO_Iniciopts()

        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        ' Here PFNerror is tested before BIO_Checkflagf21 runs, the reverse of the debit-note
        ' order.
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()

        System.Threading.Thread.Sleep(20)
        Try
            Dim long_imprt As Integer = 40

            Dim dg As DataGridView = CType(Obji, DataGridView)
            Dim A As Double
            Dim tasa As Char
            Dim res_BIO As Boolean
            Dim numcor As Short
            Dim numcor2 As Short
            Dim long_linesN As Integer = 127
            Dim tipodoc As String = "F+"
            ' In VB, a string compared with Nothing also equals "". The whole customer block,
            ' including address and phone, is therefore skipped when either name or ID is empty.
            ' Here the ID goes first, cut to 40 characters.
            If clinti <> Nothing And cii <> Nothing Then

                res_BIO = SendCmdToLast("iR*" + Left(cii, 40), 50) 'RIF-C.I.
                System.Threading.Thread.Sleep(30)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' Nuevo 22-12-21 Se cambió de 34 a 40 caracteres
                res_BIO = SendCmdToLast("iS*" + Left(clinti, long_imprt), 50)  'razon social
                System.Threading.Thread.Sleep(30)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ' A name longer than 40 characters continues, upper-cased, on header line "00"
                ' with characters 41–80.
                If clinti.Length > long_imprt Then
                    ' The fixed number "00" is outside numcor's sequence, so the address still
                    ' starts at "i01".
                    res_BIO = SendCmdToLast("i" + "00" + Mid(UCase(clinti), long_imprt + 1, long_imprt), 50)
                End If

                If diri <> Nothing Then
                    numcor += 1
                    res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(diri, long_imprt), 50)
                    ' An address longer than 40 characters continues on the next numbered line
                    ' with characters 41–80.
                    If diri.Length > long_imprt Then
                        numcor = numcor + 1
                        res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Mid(diri, long_imprt + 1, long_imprt), 50)
                    End If
                End If

                Dim st As String = ""
                If tili <> Nothing Then st = st + "Tlf: " + tili + " "
                If OperadorDiariodeTurno <> "" Then st = st + "Operador: " + OperadorDiariodeTurno
                If st <> "" Then
                    numcor += 1
                    res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(st, long_imprt), 50)
                End If

            End If

            Dim ll As String = ""


            ' The order text is cut to 19 characters and followed by two spaces. PedNum 1234 gives
            ' "Pedido: 1234  " (14 characters), and the vendor part is limited to 21.
            ll = Left("Pedido: " + CStr(PedNum), 19) + "  "

            ' vendedor must not be Nothing, because reading its Length would raise and end in the
            ' catch block.
            If vendedor.Length > 2 Then
                ll += Left("Vend: " + vendedor, long_imprt - 19)
            End If

            numcor += 1
            res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(ll, long_imprt), 50)
            ll = ""
            ' "Bultos: " plus the value is cut to 15 characters and followed by a space, leaving
            ' 24 characters for the transport text within the 40-character line.
            If CajasBul <> Nothing Then
                ll = Left("Bultos: " + CajasBul, 15) + " "
            End If

            If Transporte <> "" Then
                ll += Left("Transp: " + Transporte, long_imprt - 16)
            End If

            If ll.Length > 1 Then
                numcor += 1
                res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(ll, long_imprt), 50)
            End If



            ' numcor is at most 5 at this point (two address lines, phone, order, bultos), so the
            ' test passes on every path here. One number from 02 to 06 is sent twice: first with
            ' the bultos/transport text (possibly empty), then with the sale condition.
            If numcor < 9 Then
                numcor += 1
                res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left(ll, long_imprt), 50)
                If Cond_pago Then
                    res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left("VENTA A CREDITO, Vence: " + FechaVence, long_imprt), 50)
                Else
                    res_BIO = SendCmdToLast("i" + Format(numcor, "00") + Left("VENTA DE CONTADO", long_imprt), 50)
                End If

            End If
            System.Threading.Thread.Sleep(50)
            ' PFNerror is not set anywhere in the header above, so only a value left from the
            ' start can stop the document here.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If


            System.Threading.Thread.Sleep(30)

            Dim k As Integer
            For k = 0 To dg.Rows.Count - 1
                If dg.Item(5, k).Value = DevTaxNameSTR(0) Then 'Exento
                    tasa = "0"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(1) Then
                    tasa = "1"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(2) Then  'Contribuye Excepto Aseo Urbano
                    tasa = "2"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(3) Then  'Excenta con porciones Gravadas
                    tasa = "3"
                ElseIf dg.Item(5, k).Value = DevTaxNameSTR(5) Then  'Imp. Alicuota Reducida
                    tasa = "4"
                Else
                    tasa = "0"
                End If

                Dim dRec As Double = 0
                If IsNumeric(dg.Item(16, k).Value) Then dRec = dg.Item(16, k).Value
                Dim prNeto As Double = dg.Item(3, k).Value
                Dim nmbr As String = dg.Item(2, k).Value
                If Fis1 Then nmbr = "|" & dg.Item(1, k).Value.ToString & "|" & dg.Item(2, k).Value
                A = prNeto * CDbl(dg.Item(0, k).Value) 'quitar iva total sin iva

                Dim S0 As String
                If CDbl(dg.Item(0, k).Value) <= 0.0 Then  ' -- LINEAS PARA DEVOLUCIONES 
                    ' In an invoice, rows with quantity 0 or below print their description as an
                    ' "@" comment instead of being sold.
                    S0 = "@" + Left(ReemP(nmbr), long_linesN)
                Else
                    Dim precio As String = Format(prNeto, "0.00")
                    Dim Cant As String = Format(CDbl(dg.Item(0, k).Value), "0.000")
                    S0 = "G" & tipodoc & tasa & precio & "||" & Cant & "||" & Left(ReemP(nmbr), long_linesN)
                End If

                ' Each attempt waits up to 40 pauses of 40 ms (about 1.6 s). After a first failure
                ' the status is read and the same command is sent again; a second failure cancels.
                ' Success on either attempt leaves the loop.
                Dim contF, intent As Integer
                intent = 0
                Do

                    intent = intent + 1
                    contF = 0
                    res_BIO = SendCmdToLast(S0, 50)
                    Do
                        System.Threading.Thread.Sleep(40)
                        contF += 1
                    Loop Until res_BIO = True Or contF = 40

                    If contF >= 40 And res_BIO = False Then
                        Dim RetPF As Boolean = BIO_GetReadStatus()
                        If intent = 1 Then
                            Continue Do
                        Else
                            BIO_CancelTR()
                            Return False
                        End If

                    Else
                        Exit Do
                    End If
                Loop

                If dRec > 0 Then
                    Dim Recargo As String = Format(dRec, "0.00")
                    res_BIO = SendCmdToLast("GP-*" + Recargo, 50) 'recargo
                    System.Threading.Thread.Sleep(60)

                    If res_BIO = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                If Fis3 And nmbr.Length > long_linesN Then 'complemento de linea
                    res_BIO = SendCmdToLast("@" + Mid(nmbr, long_linesN + 1, long_linesN), 50)
                End If

                If Fis7 And CStr(dg.Item(18, k).Value) <> "" And CStr(dg.Item(19, k).Value) <> "" Then  'muestra el lote en la factura
                    Dim lote As String = "Lote # " & dg.Item(18, k).Value & "-" & dg.Item(19, k).Value
                    res_BIO = SendCmdToLast("@" + Left(lote, long_linesN), 50)
                End If

                If Fis2 And dg.Item(7, k).Value <> Nothing Then 'Muestra la garantia en los item facturados
                    res_BIO = SendCmdToLast("@ Garantia: " + Left(dg.Item(7, k).Value, long_linesN), 50)
                End If

                If Trim(dg.Item(10, k).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim ListSerials() As String = Split(dg.Item(10, k).Value, "#") 'imprime serieales 
                    For jk As Integer = LBound(ListSerials) To UBound(ListSerials) - 1
                        res_BIO = SendCmdToLast("@" + Left("S/N: " + ListSerials(jk), long_linesN), 50)
                        System.Threading.Thread.Sleep(50)
                    Next

                End If

                ' The per-row barcode needs SIcodigobarra, Fis6 and CodPartfis above 0. It is
                ' built by PrepareCodeClic from code, quantity, order number and row index, and
                ' its result is not checked.
                If SIcodigobarra = True Then
                    If Fis6 And CodPartfis > 0 Then
                        Dim mens_cb As String = BIO_CodigoBarra(PrepareCodeClic(dg.Item(1, k).Value, dg.Item(0, k).Value, CStr(PedNum), k), "Y")
                        If mens_cb <> "" Then
                            res_BIO = SendCmdToLast(mens_cb, 50)
                        End If
                    End If
                End If

            Next

            ' CuponDesc must split on "|" into at least three parts, since parts 1 and 2 are
            ' printed. "x|10%|PROMO" gives "*** DCTO 10% - PROMO ***", while fewer parts raise and
            ' end in the catch block.
            If CuponDesc <> "" Then
                Dim Pords() As String = Split(CuponDesc, "|")
                res_BIO = SendCmdToLast("@" + Left("*** DCTO " + Pords(1) + " - " + Pords(2) + " ***", long_linesN), 50)
                System.Threading.Thread.Sleep(60)
            End If

            'Finaliza Lectura
            Dim contEE, intent2 As Integer
            intent2 = 0
            ' Closes item entry with "3" using the same two-attempt wait as the items.
            Do
                intent2 += 1
                contEE = 0
                res_BIO = SendCmdToLast("3", 50)
                Do
                    System.Threading.Thread.Sleep(40)
                    contEE += 1
                Loop Until res_BIO = True Or contEE = 40
                If contEE >= 40 And res_BIO = False Then
                    Dim rst As Boolean = BIO_GetReadStatus()
                    If intent2 = 1 Then
                        Continue Do
                    Else
                        BIO_CancelTR()
                        Return False
                    End If
                Else
                    Exit Do
                End If
            Loop

            If Fis5 Then 'muestra codigo de barra
                If SIcodigobarra Then
                    Dim mens_cbb As String = BIO_CodigoBarra(PedNum, "y")
                    If mens_cbb <> "" Then
                        res_BIO = SendCmdToLast(mens_cbb, 50)
                    End If
                End If
            End If

            If prdes > 0.0 Then 'descuento pie de factura 
                Dim Total_Descuento As String = Format(prdes, "0.00")
                res_BIO = SendCmdToLast("GP-*" + Total_Descuento, 50)
                System.Threading.Thread.Sleep(50)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0.0 Then 'recargo pie de factura
                Dim Total_Recargo As String = Format(prRec, "0.00")
                res_BIO = SendCmdToLast("GP+*" + Total_Recargo, 50)
                System.Threading.Thread.Sleep(50)
                If res_BIO = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If mensajeNuevo.Length > 2 Then
                numcor2 += 1
                res_BIO = SendCmdToLast("i" + Format(numcor2, "00") + Left(mensajeNuevo, long_imprt), 50)
            End If

            ' FisMsgDynamic prints only when longer than 2 characters, after mensajeNuevo in the
            ' same footer numbering.
            If FisMsgDynamic.Length > 2 Then
                numcor2 += 1
                res_BIO = SendCmdToLast("i" + Format(numcor2, "00") + Left(FisMsgDynamic.ToString(), long_imprt), 50)

                ' A message longer than 40 characters takes a second line with characters 41–80.
                If FisMsgDynamic.Length > long_imprt Then
                    numcor2 = numcor2 + 1
                    res_BIO = SendCmdToLast("i" + Format(numcor2, "00") + Mid(FisMsgDynamic.ToString(), long_imprt + 1, long_imprt), 50)
                End If

            End If

            ' With Fis8, a line built by ColetillaTasaCambioFiscal from MontoApagar takes the next
            ' footer number, cut to 40 characters.
            If Fis8 Then
                numcor2 += 1
                res_BIO = SendCmdToLast("i" + Format(numcor2, "00") + Left(ColetillaTasaCambioFiscal(MontoApagar, 0), long_imprt), 50)
            End If

            ' Runs after all footer messages and before payment, receiving the current footer line
            ' count.
            BIO_ExtraDatosdePagos(MontosPagadosDet, numcor2)

            ' Payment follows the same three branches as in the debit note, with 100 ms pauses.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    res_BIO = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(100)
                Else
                    res_BIO = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(100)
                End If

            Else
                res_BIO = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(100)
            End If
            If Not res_BIO Then PFNerror = True

            If VlFlag50 = 1 Then
                res_BIO = SendCmdToLast("199", 50)
            End If

            System.Threading.Thread.Sleep(100)
            ' The port is closed only on success. On failure, the cancel is sent only if the
            ' status read reports true.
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
            ' Any exception shows a message, cancels the document and leaves PFNerror set.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

#End Region


#End Region

End Class
