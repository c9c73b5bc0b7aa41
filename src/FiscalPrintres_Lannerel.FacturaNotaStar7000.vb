' Two routines drive a fiscal printer by sending it a fixed series of text commands through
' SendCmdToLast: Star7000_Legal prints a sales invoice and Star7000_LegNotaCr prints a credit
' note. Each opens the port, sends numbered header lines, then turns each DataGridView row into an
' item command plus optional comment lines. After the rows it sends "3", then the global discount
' and surcharge, footer lines and the payment or credit command, and finally closes the port.
' Shared state drives the flow: PFNerror marks a port or command failure, and the switches Fis1 to
' Fis8, SIcodigobarra and PREPARAsERIAL turn optional lines on or off. Where a send result is
' checked and is False, BIO_CancelTR is called and the routine returns False; the steps must keep
' this order because the item commands follow the headers and the adjustments follow "3".
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Prints a sales invoice from the grid passed in Obji. Returns True only when the port is
    ''' closed normally. Tot_Desc, Tot_Recargo, FechaEmite, nota1 and nota2 are accepted but not
    ''' read here.
    ''' </summary>
    Friend Function Star7000_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean

        Dim objFacturas As System.Windows.Forms.DataGridView
        Dim precioxUnd As Double
        Dim Total As Double
        Dim Iva As Char
        Dim Exent As Boolean
        Dim retInt As Boolean
        Dim tx As Short
        ' Maximum characters taken from item descriptions and comment ("@") lines.
        Dim infini As Integer = 120

        ' Inserted after "G" in every item command; the credit note uses "C+" in the same place.
        Dim strComando As String = "F+"

        objFacturas = CType(Obji, System.Windows.Forms.DataGridView)

        ' Port opening retries once: if BIO_GetReadStatus reports True after the normal open, the
        ' routine waits 100 ms and forces a reopen, and PFNerror then takes the result of the
        ' second check.
        Call BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            Call BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        ' Aborts before any document command is sent, so nothing is left half printed.
        If PFNerror Then
            Call BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()

        Threading.Thread.Sleep(20)
        Try

            ' Width of a header or footer line; longer texts are cut or split into 40-character
            ' pieces.
            Dim canttres As Integer = 40
            Dim miformat As String
            Dim inx As Integer
            Dim miinf As String
            Dim oppado As Short = 0

            ' Customer lines are sent only when both name and ID are given. In VB a string
            ' compared to Nothing is also equal when it is "", so empty strings skip the whole
            ' block.
            If Not clinti = Nothing And Not cii = Nothing Then

                ' ID is cut to 30 characters and name to 40; either failure cancels the document.
                retInt = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

                retInt = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, canttres), 50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
                ' A name longer than 40 characters has characters 41 to 80 sent uppercased on line
                ' "i00"; anything past 80 is dropped.
                If clinti.Length > canttres Then
                    retInt = SendCmdToLast("i00" & Mid$(UCase(clinti), canttres + 1, canttres), 50)
                End If

                If diri <> Nothing Then
                    tx = tx + 1
                    retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(diri, canttres), 50)
                    If diri.Length > canttres Then
                        tx = tx + 1
                        retInt = SendCmdToLast("i" & tx.ToString("00") & Mid(diri, canttres + 1, canttres), 50)
                    End If
                End If

                ' Phone and shift operator share one line, which is cut to 40 characters.
                miinf = ""
                If tili <> Nothing Then
                    miinf = miinf & "Tlf: " & tili & " "
                End If
                If OperadorDiariodeTurno <> "" Then
                    miinf = miinf & "Operador: " & OperadorDiariodeTurno
                End If
                If miinf <> "" Then
                    tx = tx + 1
                    retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(miinf, canttres), 50)
                End If

            End If

            miformat = ""
            ' The order part is cut to 19 characters and padded by 2 spaces, which leaves 21 for
            ' the seller. "Pedido: 1234" plus the two spaces takes 14, so up to 21 more characters
            ' of "Vend: ..." fit.
            miformat = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  " 'Espacio 2
            If vendedor.Length > 2 Then
                miformat = miformat & Microsoft.VisualBasic.Left("Vend: " & vendedor, canttres - 19)
            End If
            ' This order line is sent even when the customer block was skipped, so tx may be 1
            ' here.
            tx = tx + 1
            retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(miformat, canttres), 50)

            miformat = ""
            ' Packages take up to 15 characters plus a space, and transport up to 24 (40 minus
            ' 16), which keeps the pair within one line.
            If CajasBul <> Nothing Then
                miformat = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & " " 'Espacio 1
            End If
            If Transporte <> "" Then
                miformat = miformat & Microsoft.VisualBasic.Left("Transp: " & Transporte, canttres - 16)
            End If

            ' Skipped when neither packages nor transport was given, because miformat is then
            ' empty.
            If miformat.Length > 1 Then
                tx = tx + 1
                retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(miformat, canttres), 50)
            End If

            ' When fewer than 9 header lines are used, tx advances once and both the current
            ' miformat text and the sale-condition text are sent under that same line number.
            If tx < 9 Then

                tx = tx + 1
                retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(miformat, canttres), 50)

                ' A credit sale shows the due date and a cash sale shows a fixed text; both are
                ' cut to 40 characters.
                If Cond_pago = True Then
                    retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, canttres), 50)
                Else
                    retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left("VENTA DE CONTADO", canttres), 50)
                End If

            End If

            ' PFNerror can be changed by the command helpers, so it is checked again before the
            ' items begin.
            Threading.Thread.Sleep(50)
            If PFNerror Then
                Call BIO_CancelTR()
                Return False
            End If

            ' Grid columns read per row: 0 quantity, 1 code, 2 description, 3 unit price, 5 tax
            ' name, 7 warranty, 10 serials, 16 line discount, and 18 and 19 lot data.
            For inx = 0 To objFacturas.Rows.Count - 1 'based 0 rows in grid
                ' Maps the row's tax name to the printer's tax digit. DevTaxNameSTR entries 0 to 3
                ' give "0" to "3" and entry 5 gives "4"; entry 4 is not compared, and any
                ' unmatched name falls back to "0".
                If objFacturas.Item(5, inx).Value = DevTaxNameSTR(0) Then
                    Iva = "0"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(1) Then
                    Iva = "1"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(2) Then
                    Iva = "2"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(3) Then
                    Iva = "3"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(5) Then
                    Iva = "4"
                Else
                    Iva = "0"
                End If

                Dim Descuento As Double = 0
                ' A blank or non-numeric discount cell counts as no discount.
                If IsNumeric(objFacturas.Item(16, inx).Value) = True Then Descuento = CDbl(objFacturas.Item(16, inx).Value)
                precioxUnd = objFacturas.Item(3, inx).Value
                Total = precioxUnd * CDbl(objFacturas.Item(0, inx).Value)
                Dim Textos As String = objFacturas.Item(2, inx).Value
                ' With Fis1 the product code is placed before the description: code A12 and
                ' description Cable give "|A12|Cable".
                If Fis1 Then Textos = "|" & objFacturas.Item(1, inx).Value.ToString & "|" & objFacturas.Item(2, inx).Value
                'Mi comando
                Dim miscmdfis As String = ""
                ' A row with zero or negative quantity is printed only as a comment line, not as a
                ' sold item.
                If CDbl(objFacturas.Item(0, inx).Value) <= 0 Then
                    miscmdfis = "@" & Microsoft.VisualBasic.Left(ReemP(Textos), infini)

                Else
                    Dim txtPrec As String = Format$(precioxUnd, "0.00")
                    Dim xCantidad As String = Format(CDbl(objFacturas.Item(0, inx).Value), "0.000")

                    ' With tax "1", price 12.5, quantity 2 and text Cable, this builds
                    ' "GF+112.50||2.000||Cable".
                    miscmdfis = "G" & strComando & Iva & txtPrec & "||" & xCantidad & "||" & Microsoft.VisualBasic.Left(ReemP(Textos), infini)
                End If
                Dim cont As Integer = 0
                Dim crear As Byte = 0
                ' Sends the item at most twice. After a failed send the inner loop waits 40 times
                ' 40 ms, about 1.6 s, because retInt cannot change inside it. The first failure
                ' reads the status and resends, and a second failure cancels the document; Exit Do
                ' leaves after a success.
                Do While miscmdfis <> ""

                    crear += 1 'Veces
                    retInt = SendCmdToLast(miscmdfis, 50)

                    Do
                        System.Threading.Thread.Sleep(40)
                        cont += 1
                    Loop Until retInt = True Or cont = 40

                    If cont >= 40 And retInt = False Then
                        BIO_GetReadStatus()
                        If crear = 1 Then
                            cont = 0
                            Continue Do
                        Else
                            Call BIO_CancelTR()
                            Return False
                        End If
                    End If
                    Exit Do

                Loop

                ' The row's discount amount is sent right after its item, and a failure here
                ' cancels the whole document.
                If Descuento > 0 Then
                    Dim txtTot As String = Format$(Descuento, "0.00")
                    retInt = SendCmdToLast("GP-*" & txtTot, 50)
                    System.Threading.Thread.Sleep(50)
                    If retInt = False Then
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                ' With Fis3, description characters 121 to 240 are printed as an extra comment
                ' line.
                If Fis3 And Textos.Length > infini Then
                    retInt = SendCmdToLast("@" & Mid(Textos, infini + 1, infini), 50)
                End If

                ' The lot line is printed only when both lot cells are non-empty; it is built as
                ' "Lote # " followed by column 18, a dash and column 19.
                If Fis7 And (Not CStr(objFacturas.Item(18, inx).Value) = "") And (Not CStr(objFacturas.Item(19, inx).Value) = "") Then
                    Dim LoteFecha As String = "Lote # " & objFacturas.Item(18, inx).Value & "-" & objFacturas.Item(19, inx).Value
                    retInt = SendCmdToLast("@" & Microsoft.VisualBasic.Left(LoteFecha, infini), 50)
                End If

                If Fis2 And (objFacturas.Item(7, inx).Value <> Nothing) Then
                    retInt = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(objFacturas.Item(7, inx).Value, infini), 50)
                End If

                ' Serials are separated by "#", and the last piece is not printed. "111#222#"
                ' splits into "111", "222" and "", so only two S/N lines are sent. The block is
                ' skipped while PREPARAsERIAL is True.
                If Not Trim(objFacturas.Item(10, inx).Value) = Nothing And PREPARAsERIAL = False Then
                    Dim cadval As String() = Split(objFacturas.Item(10, inx).Value, "#")
                    Dim vx As Integer
                    For vx = LBound(cadval) To UBound(cadval) - 1
                        retInt = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & cadval(vx), infini), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

                If SIcodigobarra = True Then
                    If Fis6 And CodPartfis > 0 Then
                        ' A per-item barcode needs SIcodigobarra, Fis6 and a positive CodPartfis;
                        ' an empty result from BIO_CodigoBarra sends nothing.
                        Dim txtCodes As String = BIO_CodigoBarra(PrepareCodeClic(objFacturas.Item(1, inx).Value, objFacturas.Item(0, inx).Value, PedNum, inx), "Y")
                        If Not txtCodes = "" Then
                            retInt = SendCmdToLast(txtCodes, 50)
                        End If
                    End If
                End If

            Next

            If Not CuponDesc = "" Then
                ' The coupon text is split on "|" and its second and third fields are printed, so
                ' it needs at least three fields.
                Dim micupon As String() = Split(CuponDesc, "|")
                retInt = SendCmdToLast("@" & Microsoft.VisualBasic.Left("*** DCTO " & micupon(1) & " - " & micupon(2) & " ***", infini), 50)
            End If

            ' "3" is sent only after every item line. A failure cancels, and the discount,
            ' surcharge and payment steps below depend on this order.
            retInt = SendCmdToLast("3", 50)
            Threading.Thread.Sleep(50)
            If retInt = False Then
                Call BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra = True Then
                    ' With Fis5 a barcode of the order number is printed after "3".
                    Dim MytxtCodes As String = BIO_CodigoBarra(PedNum, "y")
                    If Not MytxtCodes = "" Then
                        retInt = SendCmdToLast(MytxtCodes, 50)
                    End If
                End If
            End If

            ' The global discount (prdes) and surcharge (prRec) are sent as "GP-*" and "GP+*" with
            ' two decimals; zero or negative values are skipped.
            If prdes > 0 Then
                Dim txtTot As String = Format$(prdes, "0.00")
                retInt = SendCmdToLast("GP-*" & txtTot, 50)
                System.Threading.Thread.Sleep(50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim txtTot As String = Format$(prRec, "0.00")
                retInt = SendCmdToLast("GP+*" & txtTot, 50)
                System.Threading.Thread.Sleep(50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

            End If

            ' Footer lines have their own counter, oppado, which starts again from 01 and does not
            ' use tx.
            If mensajeNuevo.Length > 2 Then
                oppado = oppado + 1
                retInt = SendCmdToLast("i" & oppado.ToString("00") & Microsoft.VisualBasic.Left(mensajeNuevo, canttres), 50)
            End If

            ' The shared dynamic message spans up to two footer lines, 80 characters in all.
            If FisMsgDynamic.Length > 2 Then

                oppado = oppado + 1
                retInt = SendCmdToLast("i" & oppado.ToString("00") & Microsoft.VisualBasic.Left(FisMsgDynamic.ToString, canttres), 50)

                If FisMsgDynamic.Length > canttres Then
                    oppado = oppado + 1
                    retInt = SendCmdToLast("i" & oppado.ToString("00") & Mid(FisMsgDynamic.ToString, canttres + 1, canttres), 50)
                End If
            End If

            If Fis8 Then
                oppado = oppado + 1
                ' With Fis8 a line built by ColetillaTasaCambioFiscal from the amount due is
                ' added.
                retInt = SendCmdToLast("i" & oppado.ToString("00") & Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), canttres), 50)
            End If

            ' A credit sale ends with "109". A cash sale delegates the payment lines to
            ' BIO_MediosdePagos, which receives the paid amounts and their details.
            If Cond_pago = True Then
                retInt = SendCmdToLast("109", 50) 'Credito Tot=0 Prd=-1 Inf=-1
                System.Threading.Thread.Sleep(50)
            Else
                retInt = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(50)
            End If

            If retInt = False Then
                Call BIO_CancelTR()
                Return False
            End If

            ' Success closes the port and returns True. If PFNerror is set, a True status triggers
            ' cancel; otherwise control reaches End Function, which returns the Boolean default
            ' False.
            If PFNerror = False Then
                Call BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If

        Catch ex As Exception
            ' Any exception warns the user, cancels the document and sets PFNerror, so the shared
            ' error state stays set for later calls.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a credit note from the grid in the same order as the invoice. It always sends
    ''' customer data plus references to the original invoice, and it omits the order, seller,
    ''' package, coupon, per-item barcode and extra footer lines.
    ''' </summary>
    Friend Function Star7000_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        Dim objFacturas As System.Windows.Forms.DataGridView
        Dim precioxUnd As Double
        Dim Total As Double
        Dim Iva As Char
        Dim Exent As Boolean
        Dim retInt As Boolean
        Dim tx As Short
        Dim infini As Integer = 120

        ' "C+" replaces the invoice's "F+" in each item command.
        Dim strComando As String = "C+"

        objFacturas = CType(Obji, System.Windows.Forms.DataGridView)

        Call BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            Call BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If


        ' BIO_Checkflagf21 runs here before PFNerror is tested, so it also runs when the port
        ' could not be opened.
        Call BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)
        If PFNerror Then
            Call BIO_CancelTR()
            Return False
        End If


        Try

            Dim canttres As Integer = 40
            ' Empty name or ID become "No Aplica", so both customer lines are always sent, name
            ' first.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            retInt = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, canttres), 50)
            If retInt = False Then
                Call BIO_CancelTR()
                Return False
            End If

            retInt = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
            If retInt = False Then
                Call BIO_CancelTR()
                Return False
            End If

            If serialprt1 = "" Then serialprt1 = "No Aplica"
            ' Failures of the three reference lines only set PFNerror, so the address and phone
            ' lines are still sent before the check that follows them.
            retInt = SendCmdToLast("iF*" & Microsoft.VisualBasic.Left(nota1, 15), 50) 'Numero de Factura asociado
            If retInt = False Then PFNerror = True

            retInt = SendCmdToLast("iI*" & Microsoft.VisualBasic.Left(serialprt1, 32), 50) 'Serial Fiscal asociado
            If retInt = False Then PFNerror = True

            ' The date keeps the first 6 and the last 2 characters of nota2: a value shaped
            ' "DD-MM-YYYY" becomes "DD-MM-YY".
            retInt = SendCmdToLast("iD*" & Microsoft.VisualBasic.Left(nota2, 6) & Microsoft.VisualBasic.Right(nota2, 2), 50) 'Fecha de la factura asociada
            If retInt = False Then PFNerror = True


            If diri <> Nothing Then
                tx = tx + 1
                retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(diri, canttres), 50)
                If diri.Length > canttres Then
                    tx = tx + 1
                    retInt = SendCmdToLast("i" & tx.ToString("00") & Mid(diri, canttres + 1, canttres), 50)
                End If
            End If

            Dim miinf As String = ""
            If tili <> Nothing Then
                miinf = miinf & "Tlf: " & tili & " "
            End If
            If OperadorDiariodeTurno <> "" Then
                miinf = miinf & "Operador: " & OperadorDiariodeTurno
            End If

            If miinf <> "" Then
                tx = tx + 1
                retInt = SendCmdToLast("i" & tx.ToString("00") & Microsoft.VisualBasic.Left(miinf, canttres), 50)
            End If

            ' This check catches failures of the reference lines as well as earlier port errors.
            Threading.Thread.Sleep(50)
            If PFNerror Then
                Call BIO_CancelTR()
                Return False
            End If

            For inx As Integer = 0 To objFacturas.Rows.Count - 1 'based 0 rows in grid
                If objFacturas.Item(5, inx).Value = DevTaxNameSTR(0) Then
                    Iva = "0"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(1) Then
                    Iva = "1"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(2) Then
                    Iva = "2"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(3) Then
                    Iva = "3"
                ElseIf objFacturas.Item(5, inx).Value = DevTaxNameSTR(5) Then
                    Iva = "4"
                Else
                    Iva = "0"
                End If

                Dim Descuento As Double = 0
                If IsNumeric(objFacturas.Item(16, inx).Value) = True Then Descuento = CDbl(objFacturas.Item(16, inx).Value)

                precioxUnd = objFacturas.Item(3, inx).Value
                Total = precioxUnd * CDbl(objFacturas.Item(0, inx).Value)
                Dim Textos As String = objFacturas.Item(2, inx).Value
                If Fis1 Then Textos = "|" & objFacturas.Item(1, inx).Value.ToString & "|" & objFacturas.Item(2, inx).Value
                Dim miscmdfis As String = ""
                If CDbl(objFacturas.Item(0, inx).Value) <= 0 Then
                    miscmdfis = "@" & Microsoft.VisualBasic.Left(ReemP(Textos), infini)

                Else
                    Dim txtPrec As String = Format$(precioxUnd, "0.00")
                    Dim xCantidad As String = Format(CDbl(objFacturas.Item(0, inx).Value), "0.000")

                    ' With tax "0", price 5, quantity 1 and text Cable, this builds
                    ' "GC+05.00||1.000||Cable".
                    miscmdfis = "G" & strComando & Iva & txtPrec & "||" & xCantidad & "||" & Microsoft.VisualBasic.Left(ReemP(Textos), infini)
                End If
                Dim cont As Integer = 0
                Dim crear As Byte = 0
                ' The same two-attempt send with about 1.6 s of waiting as the invoice: the first
                ' failure resends and the second cancels.
                Do While miscmdfis <> ""

                    crear += 1 'Reintentos
                    retInt = SendCmdToLast(miscmdfis, 50)

                    Do
                        System.Threading.Thread.Sleep(40)
                        cont += 1
                    Loop Until retInt = True Or cont = 40

                    If cont >= 40 And retInt = False Then
                        BIO_GetReadStatus()
                        If crear = 1 Then
                            cont = 0
                            Continue Do
                        Else
                            Call BIO_CancelTR()
                            Return False
                        End If
                    End If
                    Exit Do
                Loop

                ' A per-row discount failure cancels the credit note.
                If Descuento > 0 Then 'Valor MontoxProdCant
                    Dim txtTot As String = Format$(Descuento, "0.00")
                    retInt = SendCmdToLast("GP-*" & txtTot, 50)
                    System.Threading.Thread.Sleep(50)
                    If retInt = False Then
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                If Fis3 And Textos.Length > infini Then

                    retInt = SendCmdToLast("@" & Mid(Textos, infini + 1, infini), 50)
                End If

                If Fis7 And (Not CStr(objFacturas.Item(18, inx).Value) = "") And (Not CStr(objFacturas.Item(19, inx).Value) = "") Then
                    Dim LoteFecha As String = "Lote # " & objFacturas.Item(18, inx).Value & "-" & objFacturas.Item(19, inx).Value
                    retInt = SendCmdToLast("@" & Microsoft.VisualBasic.Left(LoteFecha, infini), 50)
                End If

                If Fis2 And (objFacturas.Item(7, inx).Value <> Nothing) Then
                    retInt = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(objFacturas.Item(7, inx).Value, infini), 50)
                End If

                ' As in the invoice, the piece after the last "#" is not printed, and
                ' PREPARAsERIAL True skips all serial lines.
                If Not Trim(objFacturas.Item(10, inx).Value) = Nothing And PREPARAsERIAL = False Then
                    Dim cadval As String() = Split(objFacturas.Item(10, inx).Value, "#")
                    Dim vx As Integer
                    For vx = LBound(cadval) To UBound(cadval) - 1
                        retInt = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & cadval(vx), infini), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next

            ' "3" must follow every row and come before the barcode, discount, surcharge and
            ' payment steps.
            retInt = SendCmdToLast("3", 50)
            Threading.Thread.Sleep(50)
            If retInt = False Then
                Call BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra = True Then
                    Dim MytxtCodes As String = BIO_CodigoBarra(PedNum, "y")
                    If Not MytxtCodes = "" Then
                        retInt = SendCmdToLast(MytxtCodes, 50)
                    End If
                End If
            End If

            If prdes > 0 Then
                Dim txtTot As String = Format$(prdes, "0.00")
                retInt = SendCmdToLast("GP-*" & txtTot, 50)
                System.Threading.Thread.Sleep(50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim txtTot As String = Format$(prRec, "0.00")
                retInt = SendCmdToLast("GP+*" & txtTot, 50)
                System.Threading.Thread.Sleep(50)
                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

            End If

            ' The only footer line is mensajeNuevo, numbered 01 and sent when it is longer than 2
            ' characters.
            Dim oppado As Short = 0
            If mensajeNuevo.Length > 2 Then
                oppado = oppado + 1
                retInt = SendCmdToLast("i" & oppado.ToString("00") & Microsoft.VisualBasic.Left(mensajeNuevo, canttres), 50)
            End If

            ' Unlike the invoice, each branch checks its own result, so a failed "109" or payment
            ' cancels right away.
            If Cond_pago = True Then
                retInt = SendCmdToLast("109", 50) 'Credito Tot=0 Prd=-1 Inf=-1
                System.Threading.Thread.Sleep(50)

                If retInt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            Else
                Dim BretIt As Boolean = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)

                If BretIt = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

            End If

            ' Ends with an explicit False when PFNerror is set, whether or not the status check
            ' leads to a cancel.
            If PFNerror = False Then
                Call BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then
                    Call BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' The same exception handling as the invoice: the user is warned, the document is
            ' cancelled and PFNerror is set.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

End Class
