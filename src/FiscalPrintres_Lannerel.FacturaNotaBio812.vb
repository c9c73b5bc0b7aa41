' Prints a fiscal sale document (BIO_Legal812) and a credit note (BIO_LegNotaCr812) by sending one
' text command per header line, item, adjustment and payment through SendCmdToLast. Both run the
' same sequence: open and check the ports, send the customer header, send one item command per
' DataGridView row plus optional comment lines, send the "3" command, then the global discount and
' surcharge, footer lines and payment means, and finally close the port. The shared PFNerror field
' is the error flag across the steps, and most failure paths cancel through BIO_CancelTR and
' return False. The two differ mainly in the item prefix ("F+" or "C+") and in the credit note's
' affected-document header.
Partial Public Class FiscalPrintres_Lannerel


#Region "Biopago"

    ''' <summary>
    ''' Returns True only when PFNerror is still False after the payment step. Grid rows are read by
    ''' fixed column index: 0 is multiplied by the price and sent as the quantity, 1 code, 2
    ''' description, 3 price, 5 tax name, 7 warranty, 10 '#'-separated serials, 16 line discount, 18
    ''' and 19 lot.
    ''' </summary>
    Friend Function BIO_Legal812(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String, ByVal NmontoIGTF As Double) As Boolean
        Dim Grid1 As DataGridView
        Dim idx, IDcliente, IDCajas As Integer
        Dim idx1 As Short
        Dim idxc As Short
        Dim X1, Total, Precio, Cant, Monto As Double
        Dim CodTax As Char
        Dim Tasax As String
        Dim limpr As Boolean
        ' Longest text sent with an item or "@" comment command; longer descriptions are cut or
        ' continued on a second line.
        Dim maxlen As Integer = 127
        ' Joined after "G" to build each item command, so every sale line starts with "GF+".
        Dim MANDCMD As String = "F+"
        Grid1 = CType(Obji, DataGridView)
        BIO_Iniciopts()
        ' A True read status is treated as an error, so the ports are forced open again after 100
        ' ms and checked once more. If the first check returns False, PFNerror keeps whatever
        ' value it had on entry, and that value decides the branch below.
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
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        Else
            BIO_Checkflagf21()
            System.Threading.Thread.Sleep(50)
            Try
                Dim maxcar As Integer = 40
                ' For VB strings, comparing with Nothing treats an empty string as Nothing, so the
                ' customer block is skipped when the name or the ID is empty as well as when it is
                ' Nothing.
                If clinti <> Nothing And cii <> Nothing Then
                    limpr = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left$(cii, 40), 50) 'IDENTIFICACION
                    System.Threading.Thread.Sleep(30)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                    limpr = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left$(clinti, maxcar), 50) 'nombre
                    System.Threading.Thread.Sleep(30)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                    ' Names over 40 characters continue on an "i00" line with the next 40
                    ' characters in upper case; any rest beyond 80 is dropped.
                    If clinti.Length > maxcar Then
                        limpr = SendCmdToLast("i00" & Mid(UCase(clinti), maxcar + 1, maxcar), 50) 'nombre
                    End If
                    ' Free header lines are numbered "i01", "i02"... from idx1, which starts at 0.
                    ' A 50-character address takes i01 (40 chars) and i02 (10 chars), and the
                    ' phone/operator line then becomes i03.
                    If diri <> Nothing Then
                        idx1 += 1
                        limpr = SendCmdToLast("i" & Format(idx1, "00") & Left(diri, maxcar), 50)
                        If diri.Length > maxcar Then
                            idx1 += 1
                            limpr = SendCmdToLast("i" & Format(idx1, "00") & Mid(diri, maxcar + 1, maxcar), 50)
                        End If
                    End If
                    Dim tlfi As String = ""
                    If tili <> Nothing Then
                        tlfi &= "Tlf: " & tili & " "
                    End If
                    If OperadorDiariodeTurno <> "" Then
                        tlfi &= "Operador: " & OperadorDiariodeTurno
                    End If
                    If tlfi <> "" Then
                        idx1 += 1
                        limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(tlfi, maxcar), 50)
                    End If
                End If
                Dim docu1 As String = ""
                ' The order part is cut to 19 characters and followed by two spaces, leaving 21
                ' for the seller part, so the pair fits the 40-character line. For example,
                ' "Pedido: 1234" is 12 characters, padded with two spaces to 14.
                docu1 = Microsoft.VisualBasic.Left$("Pedido: " & PedNum, 19) & "  " 'Pedido
                If vendedor.Length > 2 Then
                    docu1 &= Microsoft.VisualBasic.Left$("Vend: " & vendedor, maxcar - 19) 'vendedor
                End If
                idx1 += 1
                limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(docu1, maxcar), 50) 'pedido-vendedor
                docu1 = ""
                ' Packages are cut to 15 characters plus a space and transport to 24, keeping the
                ' pair within 40; the line is only sent when at least one of them added text.
                If CajasBul <> Nothing Then
                    docu1 = Microsoft.VisualBasic.Left$("Bultos: " & CajasBul, 15) & " " 'Cajas
                End If
                If Transporte <> "" Then
                    docu1 &= Microsoft.VisualBasic.Left$("Transp: " & Transporte, maxcar - 16) 'Transporte
                End If
                If docu1.Length > 1 Then
                    idx1 += 1
                    limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(docu1, maxcar), 50) 'Cajas-trans
                End If
                ' A payment-condition line (credit with its due date, or cash) is added only while
                ' fewer than 9 numbered header lines are in use; it reuses the number of the line
                ' sent just before it.
                If idx1 < 9 Then
                    idx1 = idx1 + 1
                    limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(docu1, maxcar), 50) '
                    If Cond_pago = True Then
                        limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$("VENTA A CREDITO, Vence: " & FechaVence, maxcar), 50) 'Elaborada
                    Else
                        limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$("VENTA DE CONTADO", maxcar), 50) 'Elaborada
                    End If
                End If
                System.Threading.Thread.Sleep(50)
                ' Header send results are not checked one by one here; only a PFNerror already
                ' raised stops the document before any item is sent.
                If PFNerror = True Then
                    BIO_CancelTR()
                    Return False
                End If
                System.Threading.Thread.Sleep(30)

                For idx = 0 To Grid1.Rows.Count - 1
                    ' Tax names are matched against DevTaxNameSTR entries 0, 1, 2, 3 and 5, which
                    ' give codes "0" to "4"; entry 4 is not checked, and any name without a match
                    ' is sent as code "0".
                    If Grid1.Item(5, idx).Value = DevTaxNameSTR(0) Then
                        CodTax = "0" 'EXCENTO c
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(1) Then
                        CodTax = "1" 'G
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(2) Then
                        CodTax = "2" 'R
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(3) Then
                        CodTax = "3" 'A
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(5) Then
                        CodTax = "4" 'R
                    Else
                        CodTax = "0"
                    End If
                    ' Monto is declared outside the loop and is set to 0 when column 16 is not
                    ' numeric.
                    If IsNumeric(Grid1.Item(16, idx).Value) = True Then Monto = CDbl(Grid1.Item(16, idx).Value) Else Monto = 0
                    Precio = CDbl(Grid1.Item(3, idx).Value)
                    X1 = CDbl(Precio * CDbl(Grid1.Item(0, idx).Value))
                    Dim estr As String = CStr(Grid1.Item(2, idx).Value)
                    ' With Fis1 the item code goes in front of the description as
                    ' "|code|description".
                    If Fis1 = True Then
                        estr = "|" & Grid1.Item(1, idx).Value.ToString & "|" & Grid1.Item(2, idx).Value 'CODIGO
                    End If
                    Dim Mand = ""
                    Dim p1, p2 As Integer
                    Dim cxj As Byte
                    ' A quantity of zero or below turns the row into an "@" comment line holding
                    ' only the text, so no item is registered for it.
                    If CDbl(Grid1.Item(0, idx).Value) <= 0 Then
                        Mand = "@" & Microsoft.VisualBasic.Left$(ReemP(estr), maxlen)
                    Else
                        Dim precio0 As String
                        precio0 = Format(CDbl(Precio), "0.00")
                        Dim ct0 As String = Format(CDbl(Grid1.Item(0, idx).Value), "0.000")
                        ' Example: tax code "1", price 12.5 and quantity 2 give
                        ' "GF+112.50||2.000||" followed by the description run through ReemP and
                        ' cut to 127 characters.
                        Mand = "G" & MANDCMD & CodTax & precio0 & "||" & ct0 & "||" & Microsoft.VisualBasic.Left$(ReemP(estr), maxlen)
                    End If
                    ' cxj counts send attempts and p1 counts 40 ms pauses. A successful send
                    ' leaves after one pause. A failed send waits 40 pauses (about 1.6 s), drains
                    ' the read queue and is retried once; a second failure cancels the whole
                    ' document.
                    p1 = 0
                    cxj = 0
10:                 cxj = cxj + 1
                    limpr = SendCmdToLast(Mand, 50) 'ARTICULOS
20:                 System.Threading.Thread.Sleep(40)
                    p1 = p1 + 1
                    If p1 = 40 Or limpr = True Then GoTo 30
                    GoTo 20
30:                 If p1 >= 40 And limpr <> True Then
                        BIO_GetReadStatus() 'leer lo que hay en cola de lectura
                        If cxj = 1 Then
                            p1 = 0
                            GoTo 10
                        Else
                            BIO_CancelTR()
                            Return False
                        End If
                    End If

                    ' A positive column-16 amount is sent as a "GP-*" discount right after its
                    ' item, so it applies to that line; a failure here cancels the document.
                    If Monto > 0 Then
                        Dim MontoD As String = Format(Monto, "0.00")
                        limpr = SendCmdToLast("GP-*" & MontoD, 50)
                        System.Threading.Thread.Sleep(70)
                        If limpr = False Then
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                    ' With Fis3 the description text past 127 characters goes out as one more "@"
                    ' line of up to 127 characters.
                    If Fis3 And estr.Length > maxlen Then
                        limpr = SendCmdToLast("@" & Mid$(estr, maxlen + 1, maxlen), 50)
                    End If
                    If Fis7 And CStr(Grid1.Item(18, idx).Value) <> "" _
                    And CStr(Grid1.Item(19, idx).Value) <> "" Then
                        Dim lt As String = "Lote # " & Grid1.Item(18, idx).Value &
                           "-" & Grid1.Item(19, idx).Value
                        limpr = SendCmdToLast("@" & Microsoft.VisualBasic.Left$(lt, maxlen), 50)
                    End If

                    If Fis2 And Grid1.Item(7, idx).Value <> Nothing Then
                        limpr = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left$(Grid1.Item(7, idx).Value, maxlen), 50)
                    End If
                    ' Serials are split on '#', and the last piece is never sent. For example,
                    ' "A1#B2#" sends "S/N: A1" and "S/N: B2". Nothing is sent when PREPARAsERIAL
                    ' is True.
                    If Trim(Grid1.Item(10, idx).Value) <> Nothing And PREPARAsERIAL = False Then
                        Dim MySerial() As String = Split(Grid1.Item(10, idx).Value, "#")
                        Dim idxs As Integer
                        For idxs = LBound(MySerial) To UBound(MySerial) - 1
                            limpr = SendCmdToLast("@" & Microsoft.VisualBasic.Left$("S/N: " & MySerial(idxs), maxlen), 50)
                            System.Threading.Thread.Sleep(50)
                        Next
                    End If
                    ' A per-item barcode is sent only when SIcodigobarra and Fis6 are both True
                    ' and CodPartfis is positive; an empty result from BIO_CodigoBarra is skipped.
                    If SIcodigobarra = True Then
                        If Fis6 = True And CodPartfis > 0 Then
                            Dim cb As String = BIO_CodigoBarra(PrepareCodeClic(Grid1.Item(1, idx).Value,
                           Grid1.Item(0, idx).Value, PedNum, idx), "Y")
                            If cb <> "" Then
                                limpr = SendCmdToLast(cb, 50)
                            End If
                        End If
                    End If
                Next

                ' The coupon text must have at least three '|' fields, since fields 1 and 2 are
                ' read. For example, "X|10%|PROMO" prints "*** DCTO 10% - PROMO ***".
                If CuponDesc <> "" Then
                    Dim myCupon() As String = Split(CuponDesc, "|")
                    Dim mensaje As String = "*** DCTO " & myCupon(1) & " - " & myCupon(2) & " ***"
                    limpr = SendCmdToLast("@" & Microsoft.VisualBasic.Left$(mensaje, maxlen), 50)
                    System.Threading.Thread.Sleep(50)
                End If
                ' This command separates the item section from the adjustments: the global
                ' discount and surcharge below are sent after it and before any payment means, and
                ' its failure cancels the document.
                limpr = SendCmdToLast("3", 50) 'pago
                System.Threading.Thread.Sleep(100)
                If limpr = False Then
                    BIO_CancelTR()
                    Return False
                End If
                If Fis5 = True Then
                    If SIcodigobarra = True Then
                        Dim cb As String = BIO_CodigoBarra(PedNum, "y")
                        If cb <> "" Then
                            limpr = SendCmdToLast(cb, 50)
                        End If
                    End If
                End If
                If prdes > 0 Then 'descuento Total
                    Dim preDV As String = Format(prdes, "0.00") 'Descuento
                    limpr = SendCmdToLast("GP-*" & preDV, 50)
                    System.Threading.Thread.Sleep(100)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                If prRec > 0 Then 'Recargo
                    Dim preRv As String = Format(prRec, "0.00") 'Recargo
                    limpr = SendCmdToLast("GP+*" & preRv, 50)
                    System.Threading.Thread.Sleep(100)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Footer lines use their own counter, idxc, which also starts at 0, so footer
                ' numbering restarts at "i01" whatever the header used.
                If mensajeNuevo.Length > 2 Then
                    idxc = idxc + 1
                    limpr = SendCmdToLast("i" & Format(idxc, "00") & Microsoft.VisualBasic.Left$(mensajeNuevo, maxcar), 50)
                End If
                ' The dynamic message can take two footer lines: its first 40 characters, then the
                ' next 40 when it is longer.
                If FisMsgDynamic.Length > 2 Then
                    idxc = idxc + 1
                    limpr = SendCmdToLast("i" & Format(idxc, "00") & Microsoft.VisualBasic.Left$(FisMsgDynamic.ToString(), maxcar), 50)
                    If FisMsgDynamic.Length > maxcar Then
                        idxc = idxc + 1
                        limpr = SendCmdToLast("i" & Format(idxc, "00") & Microsoft.VisualBasic.Mid$(FisMsgDynamic.ToString(), maxcar + 1, maxcar), 50)
                    End If
                End If
                If Fis8 Then
                    idxc = idxc + 1
                    limpr = SendCmdToLast("i" & Format(idxc, "00") & Microsoft.VisualBasic.Left$(ColetillaTasaCambioFiscal(MontoApagar, 0), maxcar), 50)
                End If
                ' Receives the footer line count reached so far, after the optional message,
                ' dynamic and exchange-rate lines.
                Call BIO_ExtraDatosdePagos(MontosPagadosDet, idxc)
                ' A credit sale with a positive IGTF amount still goes through the payment means
                ' routine; otherwise it sends the single "109" command. The jump past the general
                ' payment call makes sure payment is sent only once.
                If Cond_pago = True Then
                    If NmontoIGTF > 0 Then
                        limpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                        System.Threading.Thread.Sleep(100)
                    Else
                        limpr = SendCmdToLast("109", 50) 'CREDITO
                        System.Threading.Thread.Sleep(100)
                    End If

                    GoTo 60
                End If
                limpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(100)
60:             If Not limpr Then PFNerror = True
                ' Sent whenever VlFlag50 is 1, even after an error.
                If VlFlag50 = 1 Then
                    limpr = SendCmdToLast("199", 50)
                End If

                System.Threading.Thread.Sleep(200)
                If PFNerror = False Then 'solo imprimo y cancelo factura si no hay error.
                    BIO_Closeport()
                    Return True
                Else
                    ' On error the transaction is cancelled only when BIO_GetReadStatus reports
                    ' True; False is returned either way and the port is not closed.
                    If BIO_GetReadStatus() = True Then BIO_CancelTR() : Return False

                    Return False
                End If
            Catch ex As Exception
                MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same flow as the sale routine but for a credit note. The header also carries the affected
    ''' document (nota1 and nota2) and a printer serial, and there is no order/seller header,
    ''' coupon, per-item barcode or extra footer.
    ''' </summary>
    Friend Function BIO_LegNotaCr812(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        Dim Grid1 As DataGridView
        Dim idx, IDcliente, IDCajas As Integer
        Dim idx1 As Short
        Dim idxc As Short
        Dim X1, Total, Precio, Cant, Monto As Double
        Dim CodTax As Char
        Dim Tasax As String
        Dim limpr As Boolean
        Dim maxlen As Integer = 127
        ' Item commands here start with "GC+" in place of "GF+".
        Dim MANDCMD As String = "C+"
        Grid1 = CType(Obji, DataGridView)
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
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        Else
            BIO_Checkflagf21()
            System.Threading.Thread.Sleep(50)
            Try
                Dim maxcar As Integer = 40
                ' Empty name or ID are replaced with "No Aplica", so both header commands are
                ' always sent; a failure of either cancels at once.
                If clinti = "" Then clinti = "No Aplica"
                If cii = "" Then cii = "No Aplica"
                limpr = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left$(clinti, maxcar), 50) 'CLIENTE
                If limpr = False Then
                    BIO_CancelTR()
                    Return False
                End If
                limpr = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left$(cii, 30), 50) 'identificacfion
                If limpr = False Then
                    BIO_CancelTR()
                    Return False
                End If
                If serialprt1 = "" Then serialprt1 = "No Aplica"
                ' Failures of these three affected-document commands only raise PFNerror; the
                ' document is cancelled at the PFNerror check before the items.
                limpr = SendCmdToLast("iF*" & Microsoft.VisualBasic.Left$(nota1, 15), 50) 'historico
                If limpr = False Then PFNerror = True
                limpr = SendCmdToLast("iI*" & Microsoft.VisualBasic.Left$(serialprt1, 32), 50) 'historico
                If limpr = False Then PFNerror = True
                ' Sends the first 6 and the last 2 characters of nota2. For example, a
                ' 10-character value yields characters 1–6 plus 9–10, 8 in total.
                limpr = SendCmdToLast("iD*" & Microsoft.VisualBasic.Left$(nota2, 6) & Microsoft.VisualBasic.Right$(nota2, 2), 50) 'fecha doc afectado
                If limpr = False Then PFNerror = True

                If diri <> Nothing Then
                    idx1 += 1
                    limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(diri, maxcar), 50)
                    If diri.Length > maxcar Then
                        idx1 += 1
                        limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Mid$(diri, maxcar + 1, maxcar), 50)
                    End If
                End If
                Dim tlfi As String = ""
                If tili <> Nothing Then
                    tlfi &= "Tlf: " & tili & " "
                End If
                If OperadorDiariodeTurno <> "" Then
                    tlfi &= "Operador: " & OperadorDiariodeTurno
                End If
                If tlfi <> "" Then
                    idx1 += 1
                    limpr = SendCmdToLast("i" & Format(idx1, "00") & Microsoft.VisualBasic.Left$(tlfi, maxcar), 50)
                End If
                System.Threading.Thread.Sleep(50)
                If PFNerror = True Then
                    BIO_CancelTR()
                    Return False
                End If
                For idx = 0 To Grid1.Rows.Count - 1
                    If Grid1.Item(5, idx).Value = DevTaxNameSTR(0) Then
                        CodTax = "0" 'EXCENTO c
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(1) Then
                        CodTax = "1" 'G
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(2) Then
                        CodTax = "2" 'R
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(3) Then
                        CodTax = "3" 'A
                    ElseIf Grid1.Item(5, idx).Value = DevTaxNameSTR(5) Then
                        CodTax = "4" 'R
                    Else
                        CodTax = "0"
                    End If
                    If IsNumeric(Grid1.Item(16, idx).Value) = True Then Monto = CDbl(Grid1.Item(16, idx).Value) Else Monto = 0
                    Precio = CDbl(Grid1.Item(3, idx).Value)
                    X1 = Precio * CDbl(Grid1.Item(0, idx).Value)
                    Dim estr As String = CStr(Grid1.Item(2, idx).Value)
                    If Fis1 = True Then
                        estr = "|" & Grid1.Item(1, idx).Value.ToString & "|" & Grid1.Item(2, idx).Value 'CODIGO
                    End If
                    ' Rows with a quantity of zero or below send no item command, though their
                    ' discount and comment lines below are still processed.
                    If CDbl(Grid1.Item(0, idx).Value) <= 0 Then
                    Else
                        Dim preciof As String = Format(CDbl(Precio), "0.00")
                        Dim ctd As String = Format(CDbl(Grid1.Item(0, idx).Value), "0.000")
                        Dim cvx As String = "G" & MANDCMD & CodTax & preciof & "||" & ctd & "||" & Microsoft.VisualBasic.Left$(ReemP(estr), maxlen)
                        'DESCRIPCION
                        Dim cxb As Integer = 0
                        limpr = SendCmdToLast(cvx, 50)
30:                     System.Threading.Thread.Sleep(70)
                        cxb = cxb + 1
                        If limpr = True Or cxb = 15 Then GoTo 40
                        GoTo 30
40:                     If cxb = 15 And limpr <> True Then
                            TotalWorkBs = X1
                            BIO_GetReadStatus() 'leer lo que hay en cola de lectura
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                    If Monto > 0 Then
                        Dim MontoD As String = Format(Monto, "0.00")
                        limpr = SendCmdToLast("GP-*" & MontoD, 50)
                        System.Threading.Thread.Sleep(50)
                        If limpr = False Then
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                    If Fis3 And estr.Length > maxlen Then
                        limpr = SendCmdToLast("@" & Mid$(estr, maxlen + 1, maxlen), 50)
                    End If
                    If Fis7 And CStr(Grid1.Item(18, idx).Value) <> "" _
                   And CStr(Grid1.Item(19, idx).Value) <> "" Then
                        Dim lt As String = "Lote # " & Grid1.Item(18, idx).Value &
                           "-" & Grid1.Item(19, idx).Value
                        limpr = SendCmdToLast("@" & Microsoft.VisualBasic.Left$(lt, maxlen), 50)
                    End If
                    If Fis2 And Grid1.Item(7, idx).Value <> Nothing Then
                        limpr = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left$(Grid1.Item(7, idx).Value, maxlen), 50)
                    End If
                    ' Same '#' split as in the sale routine, with a shorter 20 ms pause between
                    ' serial lines.
                    If Trim(Grid1.Item(10, idx).Value) <> Nothing And PREPARAsERIAL = False Then
                        Dim MySerial() As String = Split(Grid1.Item(10, idx).Value, "#")
                        Dim idxs As Integer
                        For idxs = LBound(MySerial) To UBound(MySerial) - 1
                            limpr = SendCmdToLast("@" & Microsoft.VisualBasic.Left$("S/N: " & MySerial(idxs), maxlen), 50)
                            System.Threading.Thread.Sleep(20)
                        Next
                    End If
                Next
                limpr = SendCmdToLast("3", 50) 'pago
                System.Threading.Thread.Sleep(50)
                If limpr = False Then
                    BIO_CancelTR()
                    Return False
                End If
                If Fis5 = True Then
                    If SIcodigobarra = True Then
                        Dim cb As String = BIO_CodigoBarra(PedNum, "y")
                        If cb <> "" Then
                            limpr = SendCmdToLast(cb, 50)
                        End If
                    End If
                End If
                If prdes > 0 Then 'descuento Total
                    Dim preDV As String = Format(prdes, "0.00")
                    limpr = SendCmdToLast("GP-*" & preDV, 50)
                    System.Threading.Thread.Sleep(50)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                If prRec > 0 Then 'Recargo
                    Dim prerv As String = Format(prRec, "0.00")
                    limpr = SendCmdToLast("GP+*" & prerv, 50)
                    System.Threading.Thread.Sleep(50)
                    If limpr = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                If mensajeNuevo.Length > 2 Then
                    idxc = idxc + 1
                    limpr = SendCmdToLast("i" & Format(idxc, "00") & Microsoft.VisualBasic.Left$(mensajeNuevo, maxcar), 50)
                End If
                ' As in the sale routine, the jump keeps payment from being sent twice for a
                ' credit condition.
                If Cond_pago = True Then
                    If NmontoIGTF > 0 Then
                        limpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                        System.Threading.Thread.Sleep(50)
                    Else
                        limpr = SendCmdToLast("109", 50) 'CREDITO
                        System.Threading.Thread.Sleep(50)
                    End If


                    GoTo 60
                End If
                limpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)

60:             If Not limpr Then PFNerror = True
                If VlFlag50 = 1 Then
                    limpr = SendCmdToLast("199", 50) 'exact devoluciones
                End If
                If PFNerror = False Then 'solo imprimo y cancelo factura si no hay error.
                    BIO_Closeport()
                    Return True
                Else
                    ' On error, cancels only when BIO_GetReadStatus reports True; False is
                    ' returned in both cases.
                    If BIO_GetReadStatus() = True Then BIO_CancelTR() : Return False

                    Return False
                End If
            Catch ex As Exception
                MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                Return False
            End Try
        End If
    End Function

#End Region

End Class
