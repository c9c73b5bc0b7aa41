' Prints a fiscal document on a printer from the rows of a DataGridView by sending a fixed
' sequence of text commands, in two variants that share one skeleton. Each method checks the
' printer status and retries port start-up once. It then sends customer header lines, one item
' command per grid row with optional discount and detail lines, a "3" command, payment-level
' discount and surcharge, footer lines and finally the payment commands. Every command goes
' through SendCmdToLast, and failures are tracked in the shared PFNerror flag. A fatal failure
' calls BIO_CancelTR and returns False; success closes the port with BIO_Closeport and returns
' True.
Partial Public Class FiscalPrintres_Lannerel
#Region "Procedimientos FISCAL GIGANTE (Llinea 812)"
    ''' <summary>
    ''' Returns True only when the run reaches the end with PFNerror False. Columns are read by
    ''' index: 0 is multiplied by the unit price in 3, 1 and 2 form the description, 5 holds the tax
    ''' name, 7 the warranty, 10 '#'-separated serials, 16 a discount, 18 and 19 the lot.
    ''' </summary>
    Friend Function BIO_LegNotaDebito812(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                                 ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double,
                                 ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String,
                                 ByVal cii As String, ByVal diri As String, ByVal tili As String, FechaEmite As String,
                                 ByVal FechaVence As String, ByVal vendedor As String, Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double,
                                 ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String, NmontoIGTF As Double) As Boolean
        ' The cast runs before the Try block, so an Obji that is not a DataGridView raises
        ' InvalidCastException to the caller instead of reaching the handler below.
        Dim TI0 As DataGridView = CType(Obji, DataGridView)
        Dim PrecioU As Double, Mpago As Double, Monto_Desc As Double
        Dim Tdes As String
        Dim Mcioline As String
        Dim ROWindex As Integer
        Dim Pito As Char
        Dim bm, bm2 As String
        Dim Respok As Boolean
        Dim LARLIN As Integer, ICoDtAX As String
        Dim CorrAdiccional As Short, bndsubt18 As Short, iactrec As Short
        ' LARLIN caps item and detail text at 127 characters, while header and footer lines use Ld
        ' = 40.
        LARLIN = 127 ' ojo hay impresoras que solo admiten 40 caracteres 
        ' ICoDtAX is placed right after "G" in every item command, so it sets the prefix of all
        ' item lines in this method.
        ICoDtAX = "D+"
        BIO_Iniciopts()
        ' A True status is treated as a port fault: wait 100 ms, force the ports open again and
        ' check once more. PFNerror ends True only if the second check also reports a fault.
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
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        ' The flag check runs only once the port is usable, and the 20 ms pause comes before the
        ' first header command.
        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try
            Dim Ld As Integer = 40
            Dim MO As String = ""
            Dim ms As String = ""
            ' In Visual Basic an unassigned string compares equal to "", so Nothing is also
            ' replaced here and the iS and iR lines are always sent.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            ' The name is cut to 40 characters and the id to 30. Either failure is fatal, unlike
            ' the three lines that follow.
            Respok = SendCmdToLast("iS*" & Left(clinti, Ld), 50)
            If Not Respok Then
                BIO_CancelTR()
                Return False
            End If
            Respok = SendCmdToLast("iR*" & Left(cii, 30), 50)
            If Not Respok Then
                BIO_CancelTR()
                Return False
            End If
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            ' The next three sends are not fatal by themselves: a failure only sets PFNerror,
            ' which is checked after the header block. For iD, "ABCDEFGHIJ" gives "ABCDEF"+"IJ" =
            ' "ABCDEFIJ", while a short "ABC" gives "ABC"+"BC" = "ABCBC".
            Respok = SendCmdToLast("iF*" & Left(nota1, 15), 50)
            If Not Respok Then PFNerror = True
            Respok = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
            If Not Respok Then PFNerror = True
            Respok = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50)
            If Not Respok Then PFNerror = True
            ' An empty address is sent as nothing. Otherwise it is split into numbered lines of
            ' 40: a 95-character address prints characters 1-40 as "01" and 41-80 as "02", and
            ' characters past 80 are dropped.
            If diri <> Nothing Then
                CorrAdiccional = CorrAdiccional + 1
                Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Left(diri, Ld), 50)
                If diri.Length > Ld Then
                    CorrAdiccional = CorrAdiccional + 1
                    Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Mid(diri, Ld + 1, Ld), 50)
                End If
            End If
            Dim lns As String
            lns = ""
            ' Phone and operator share one line cut to 40 characters, numbered after the address
            ' lines ("01", "02" or "03"). The results of these header sends are not checked.
            If tili <> Nothing Then lns = "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then lns = lns & "Operador: " & OperadorDiariodeTurno
            If lns <> "" Then
                CorrAdiccional = CorrAdiccional + 1
                Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Left(lns, Ld), 50)
            End If
            System.Threading.Thread.Sleep(50)
            ' This is where any failure of the iF, iI or iD sends stops the document before the
            ' first item is sent.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            For ROWindex = 0 To TI0.Rows.Count - 1
                ' Column 5 is matched against DevTaxNameSTR entries 0, 1, 2, 3 and 5, giving codes
                ' "0" to "4". Any other text falls back to "0", the same code as entry 0.
                If TI0(5, ROWindex).Value = DevTaxNameSTR(0) Then '" 16.00% IVA"
                    Pito = "0"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(1) Then
                    Pito = "1"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(2) Then
                    Pito = "2"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(3) Then
                    Pito = "3"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(5) Then ' "    EXENTO"
                    Pito = "4"
                Else
                    Pito = "0"
                End If
                ' A blank or non-numeric discount cell counts as no discount, so no "GP-*" line is
                ' sent for that row.
                If IsNumeric(TI0(16, ROWindex).Value) Then
                    Monto_Desc = TI0(16, ROWindex).Value
                Else
                    Monto_Desc = 0
                End If
                PrecioU = TI0(3, ROWindex).Value
                ' Mpago is only used when the item fails, where it is stored in TotalWorkBs.
                Mpago = PrecioU * TI0(0, ROWindex).Value
                Tdes = TI0(2, ROWindex).Value
                ' With Fis1 the code is wrapped in pipes before the name: code "A12" and name
                ' "Pen" give "|A12|Pen".
                If Fis1 Then Tdes = "|" & TI0(1, ROWindex).Value.ToString & "|" & TI0(2, ROWindex).Value
                ' Zero or negative quantities produce no item line, but the discount,
                ' continuation, lot, warranty and serial steps below still run for that row.
                If CDbl(TI0(0, ROWindex).Value) <= 0 Then 'Esta en cero
                    'Descartado de la factura !!!!!
                Else
                    bm = Format(PrecioU, "0.00")
                    bm2 = Format(CDbl(TI0(0, ROWindex).Value), "0.000")
                    ' Example: tax code "0", price 12.5 and quantity 2 give "GD+012.50||2.000||"
                    ' followed by the ReemP-processed description cut to 127 characters. Format
                    ' uses the current culture's decimal separator.
                    Mcioline = "G" & ICoDtAX & Pito & bm & "||" & bm2 & "||" & Left(ReemP(Tdes), LARLIN)
                    iactrec = 0
                    Respok = SendCmdToLast(Mcioline, 50)
                    ' After the send, the loop pauses 60 ms at least once. When the send failed,
                    ' it runs 30 passes (about 1.8 s) before reaching the failure branch.
                    Do
                        System.Threading.Thread.Sleep(60)
                        iactrec = iactrec + 1
                    Loop Until Respok = True Or iactrec = 30
                    ' A failed item stores that row's line amount in TotalWorkBs, reads the status
                    ' and cancels the whole document.
                    If iactrec >= 30 And Respok = False Then
                        TotalWorkBs = Mpago
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                ' A row discount is sent right after its item line, so it applies to that item. A
                ' failure is fatal.
                If Monto_Desc > 0 Then
                    MO = Format(Monto_Desc, "0.00")
                    Respok = SendCmdToLast("GP-*" & MO, 50)
                    System.Threading.Thread.Sleep(50)
                    If Not Respok Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                ' With Fis3, characters 128-254 of the raw description (not passed through ReemP)
                ' go out as an "@" text line.
                If Fis3 And Tdes.Length > LARLIN Then
                    ' facturo por una linea adicional 
                    Respok = SendCmdToLast("@" & Mid(Tdes, LARLIN + 1, LARLIN), 50)
                End If
                ' CStr turns an empty cell into "", so the lot line is sent only when both lot
                ' columns have text.
                If Fis7 And CStr(TI0(18, ROWindex).Value) <> "" And CStr(TI0(19, ROWindex).Value) <> "" Then ' Para maquinas de Clientes Especificos 
                    ms = "Lote # " & TI0(18, ROWindex).Value & "-" & TI0(19, ROWindex).Value
                    Respok = SendCmdToLast("@" & Left(ms, LARLIN), 50)
                End If
                If Fis2 And TI0(7, ROWindex).Value <> Nothing Then ' Para maquinas de Clientes Especificos 
                    Respok = SendCmdToLast("@ Garantia: " & Left(TI0(7, ROWindex).Value, LARLIN), 50)
                End If
                ' The loop stops at UBound - 1, so the last split element is never printed.
                ' "A1#B2#" prints A1 and B2, while "A1#B2" prints only A1. Nothing is printed
                ' while PREPARAsERIAL is True.
                If Trim(TI0(10, ROWindex).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim arrserial() As String
                    arrserial = Split(TI0(10, ROWindex).Value, "#")
                    Dim xx As Integer
                    For xx = LBound(arrserial) To UBound(arrserial) - 1
                        Respok = SendCmdToLast("@" & Left("S/N: " & arrserial(xx), LARLIN), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' "3" is sent once after all rows, before the payment-level adjustments. A failure is
            ' fatal.
            Respok = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If Not Respok Then
                BIO_CancelTR()
                Return False
            End If
            ' The barcode is built from the order number with "y". An empty result sends nothing.
            If Fis5 Then
                If SIcodigobarra Then
                    Dim codebarr As String
                    codebarr = BIO_CodigoBarra(PedNum, "y")
                    If codebarr <> "" Then Respok = SendCmdToLast(codebarr, 50)
                End If
            End If
            ' These adjustments use the same "GP-*" and "GP+*" commands as row discounts but come
            ' after "3", so they apply to the document as a whole.
            If prdes > 0 Then 'descuento por pago
                MO = Format(prdes, "0.00")
                Respok = SendCmdToLast("GP-*" & MO, 50)
                System.Threading.Thread.Sleep(50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then 'RECARGO pago
                MO = Format(prRec, "0.00")
                Respok = SendCmdToLast("GP+*" & MO, 50)
                System.Threading.Thread.Sleep(50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' bndsubt18 starts at 0, so this message prints as line "01". If mensajeNuevo is
            ' Nothing, .Length throws and the Catch block cancels the document.
            If mensajeNuevo.Length > 2 Then
                bndsubt18 = bndsubt18 + 1
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left(mensajeNuevo, Ld), 50)
            End If
            ' A credit sale with no IGTF amount sends only "109". Every other case passes the
            ' payment arrays and amounts to BIO_MediosdePagos.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    Respok = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    Respok = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                Respok = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' A payment failure is recorded rather than returned at once, so "199" is still sent
            ' when VlFlag50 is 1.
            If Not Respok Then PFNerror = True
            If VlFlag50 = 1 Then
                Respok = SendCmdToLast("199", 50)
            End If
            ' The port is closed only on success. On failure, BIO_CancelTR runs only if the status
            ' still reports an error, and the result is False either way.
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
            ' Any exception in the sequence shows this message, cancels the document and leaves
            ' PFNerror True for later calls.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region
#Region "Procedimientos Pantum "
    ''' <summary>
    ''' Same flow with the "F+" item prefix. Customer lines are sent only when both name and id are
    ''' given, zero-quantity rows become text lines, item lines get one resend, per-row barcodes can
    ''' be added, and footer lines cover order, seller, transport, dynamic text and exchange rate.
    ''' </summary>
    Friend Function Pantum_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                       ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double,
                       ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String,
                       ByVal cii As String, ByVal diri As String, ByVal tili As String, FechaEmite As String,
                       ByVal FechaVence As String, ByVal vendedor As String, Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double,
                       ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, nota1 As String, nota2 As String, CuponDesc As String, NmontoIGTF As Double) As Boolean
        Dim TI0 As DataGridView = CType(Obji, DataGridView)
        Dim PrecioU As Double, Mpago As Double, Monto_Desc As Double
        Dim Tdes As String
        Dim ROWindex As Integer
        Dim Pito As Char
        Dim bm, bm2 As String
        Dim Respok As Boolean
        Dim LARLIN As Integer, ICoDtAX As String
        Dim CorrAdiccional As Short, bndsubt18 As Short, iactrec As Short
        LARLIN = 127 ' ojo hay impresoras que solo admiten 40 caracteres 
        ' "F+" replaces the "D+" used in BIO_LegNotaDebito812 in every item command of this
        ' method.
        ICoDtAX = "F+"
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
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try
            Dim Ld As Integer = 40
            Dim MO As String = ""
            Dim ms As String = ""
            ' Empty values are not replaced here: if the name or id is empty, no customer,
            ' address, phone or operator line is sent. The id goes first, and the name is cut to
            ' 27 characters (Ld - 13).
            If clinti <> Nothing And cii <> Nothing Then
                Respok = SendCmdToLast("iR*" & Left(cii, 30), 50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
                Respok = SendCmdToLast("iS*" & Left(clinti, Ld - 13), 50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
                'mensaje de mas de una linea 
                If clinti.Length > Ld - 13 Then
                    ' A 50-character name prints its first 27 characters in iS and characters
                    ' 28-50, uppercased, as line "00". Characters past 67 are dropped.
                    Respok = SendCmdToLast("i" & "00" & Mid(UCase(clinti), Ld - 13 + 1, Ld), 50)
                End If
                If diri <> Nothing Then
                    CorrAdiccional = CorrAdiccional + 1
                    Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Left(diri, Ld), 50)
                    If diri.Length > Ld Then
                        CorrAdiccional = CorrAdiccional + 1
                        Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Mid(diri, Ld + 1, Ld), 50)
                    End If
                End If
                Dim lns As String
                lns = ""
                If tili <> Nothing Then lns = "Tlf: " & tili & " "
                If OperadorDiariodeTurno <> "" Then lns = lns & "Operador: " & OperadorDiariodeTurno
                If lns <> "" Then
                    CorrAdiccional = CorrAdiccional + 1
                    Respok = SendCmdToLast("i" & Format(CorrAdiccional, "00") & Left(lns, Ld), 50)
                End If
            End If
            System.Threading.Thread.Sleep(50)
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            For ROWindex = 0 To TI0.Rows.Count - 1
                If TI0(5, ROWindex).Value = DevTaxNameSTR(0) Then '" 16.00% IVA"
                    Pito = "0"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(1) Then
                    Pito = "1"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(2) Then
                    Pito = "2"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(3) Then
                    Pito = "3"
                ElseIf TI0(5, ROWindex).Value = DevTaxNameSTR(5) Then ' "    EXENTO"
                    Pito = "4"
                Else
                    Pito = "0"
                End If
                If IsNumeric(TI0(16, ROWindex).Value) Then
                    Monto_Desc = TI0(16, ROWindex).Value
                Else
                    Monto_Desc = 0
                End If
                PrecioU = TI0(3, ROWindex).Value
                Mpago = PrecioU * TI0(0, ROWindex).Value
                Tdes = TI0(2, ROWindex).Value
                If Fis1 Then Tdes = "|" & TI0(1, ROWindex).Value.ToString & "|" & TI0(2, ROWindex).Value
                Dim Mcioli As String = ""
                ' A zero or negative quantity prints the description as a plain "@" text line with
                ' no price, instead of being left out.
                If CDbl(TI0(0, ROWindex).Value) <= 0 Then 'Esta en cero
                    Mcioli = "@" & Left(ReemP(Tdes), LARLIN)
                Else
                    bm = Format(PrecioU, "0.00")
                    bm2 = Format(CDbl(TI0(0, ROWindex).Value), "0.000")
                    Mcioli = "G" & ICoDtAX & Pito & bm & "||" & bm2 & "||" & Left(ReemP(Tdes), LARLIN)
                End If
                iactrec = 0
                ' ciclo counts attempts. After a first failure (40 waits of 40 ms, about 1.6 s),
                ' the status is read and the same line is sent again with the counter reset. A
                ' second failure cancels the document, and Exit Do leaves after a success.
                Dim ciclo As Byte = 0
                Do
                    ciclo = ciclo + 1
                    Respok = SendCmdToLast(Mcioli, 50)
                    Do
                        System.Threading.Thread.Sleep(40)
                        iactrec = iactrec + 1
                    Loop Until Respok = True Or iactrec = 40
                    If iactrec >= 40 And Respok = False Then
                        BIO_GetReadStatus()
                        If ciclo = 1 Then
                            iactrec = 0
                            Continue Do
                        Else
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                    Exit Do
                Loop
                If Monto_Desc > 0 Then
                    MO = Format(Monto_Desc, "0.00")
                    Respok = SendCmdToLast("GP-*" & MO, 50)
                    System.Threading.Thread.Sleep(50)
                    If Not Respok Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                If Fis3 And Tdes.Length > LARLIN Then
                    ' facturo por una linea adicional 
                    Respok = SendCmdToLast("@" & Mid(Tdes, LARLIN + 1, LARLIN), 50)
                End If
                If Fis7 And CStr(TI0(18, ROWindex).Value) <> "" And CStr(TI0(19, ROWindex).Value) <> "" Then ' Para maquinas de Clientes Especificos 
                    ms = "Lote # " & TI0(18, ROWindex).Value & "-" & TI0(19, ROWindex).Value
                    Respok = SendCmdToLast("@" & Left(ms, LARLIN), 50)
                End If
                If Fis2 And TI0(7, ROWindex).Value <> Nothing Then ' Para maquinas de Clientes Especificos 
                    Respok = SendCmdToLast("@ Garantia: " & Left(TI0(7, ROWindex).Value, LARLIN), 50)
                End If
                If Trim(TI0(10, ROWindex).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim arrserial() As String
                    arrserial = Split(TI0(10, ROWindex).Value, "#")
                    Dim xx As Integer
                    For xx = LBound(arrserial) To UBound(arrserial) - 1
                        Respok = SendCmdToLast("@" & Left("S/N: " & arrserial(xx), LARLIN), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
                ' Per-row barcodes need SIcodigobarra, Fis6 and CodPartfis > 0. PrepareCodeClic
                ' receives the code, quantity, order number and row index, and the row barcode
                ' uses "Y" where the document barcode uses "y".
                If SIcodigobarra Then
                    If Fis6 And CodPartfis > 0 Then
                        Dim codebarr As String
                        codebarr = BIO_CodigoBarra(PrepareCodeClic(TI0(1, ROWindex).Value, TI0(0, ROWindex).Value, PedNum, ROWindex), "Y")
                        If codebarr <> "" Then Respok = SendCmdToLast(codebarr, 50)
                    End If
                End If
            Next
            Respok = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If Not Respok Then
                BIO_CancelTR()
                Return False
            End If
            If Fis5 Then
                If SIcodigobarra Then
                    Dim codebarr As String
                    codebarr = BIO_CodigoBarra(PedNum, "y")
                    If codebarr <> "" Then Respok = SendCmdToLast(codebarr, 50)
                End If
            End If

            If prdes > 0 Then 'descuento por pago
                MO = Format(prdes, "0.00")

                Respok = SendCmdToLast("GP-*" & MO, 50)
                System.Threading.Thread.Sleep(50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then 'RECARGO pago
                MO = Format(prRec, "0.00")

                Respok = SendCmdToLast("GP+*" & MO, 50)
                System.Threading.Thread.Sleep(50)
                If Not Respok Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            Dim Tip_ventas As String = "CONTADO"
            ' For credit sales the due date is added and the text cut to 40 characters. Otherwise
            ' "CONTADO" is used.
            If Cond_pago = True Then Tip_ventas = Left("CREDITO, Vence: " & FechaVence, Ld)
            Dim msg1 As String = ""

            ' The order line is always sent as footer line "01". Later lines take the next numbers
            ' only when present: with a seller and a new message but no bultos or transport, the
            ' lines are 01 order, 02 seller and 03 message.
            msg1 = "Pedido: " & PedNum & " " & Tip_ventas & " "
            bndsubt18 = bndsubt18 + 1
            Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left(msg1 & "", Ld), 50)
            If vendedor.Length > 2 Then
                bndsubt18 = bndsubt18 + 1
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left("Vendedor: " & vendedor, Ld), 50)
            End If
            msg1 = ""
            ' Bultos is limited to 15 characters plus a space and transport to 24 (Ld - 16), so
            ' the combined line fits in 40.
            If CajasBul <> Nothing Then msg1 = Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then msg1 = msg1 & Left("Transp: " & Transporte, Ld - 16)
            If msg1.Length > 1 Then
                bndsubt18 = bndsubt18 + 1
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left("" & msg1, Ld), 50)
            End If
            If mensajeNuevo.Length > 2 Then
                bndsubt18 = bndsubt18 + 1
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left(mensajeNuevo.ToUpper(), Ld), 50)
            End If
            ' Dynamic text up to 80 characters is split over two numbered lines, characters 1-40
            ' and 41-80.
            If FisMsgDynamic.Length > 2 Then
                bndsubt18 = bndsubt18 + 1
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left(FisMsgDynamic.ToString(), Ld), 50)
                'Enviando mensajes de Hasta 80 caracteres 
                If FisMsgDynamic.Length > Ld Then
                    bndsubt18 = bndsubt18 + 1
                    Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Mid(FisMsgDynamic.ToString(), Ld + 1, Ld), 50)
                End If

            End If
            If Fis8 Then 'BsS
                bndsubt18 = bndsubt18 + 1
                ' With Fis8, a line from ColetillaTasaCambioFiscal based on the amount due is
                ' added, cut to 40 characters.
                Respok = SendCmdToLast("i" & Format(bndsubt18, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), Ld), 50)
            End If
            ' Payment follows the same rule as in BIO_LegNotaDebito812: "109" for credit without
            ' IGTF, otherwise BIO_MediosdePagos.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    Respok = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    Respok = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                Respok = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            If Not Respok Then PFNerror = True
            If VlFlag50 = 1 Then
                Respok = SendCmdToLast("199", 50)
            End If
            ' When PFNerror is True but the status check returns False, execution reaches End
            ' Function without a Return, so the Boolean default False is returned and no cancel is
            ' sent.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Any exception shows the error message, cancels the document and leaves PFNerror
            ' True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region
End Class
