' Prints fiscal documents on a printer driven through Impr_thfka.SendCmd: Star7000_Legal issues a
' sale invoice in mode "F+", and Star7000_LegNotaCr issues a credit note in mode "C+". Both follow
' the same order: check the port, write customer header lines, send one command per grid row, send
' "3", then the optional barcode, subtotal discount and surcharge, numbered message lines, and
' finally either the credit close "109" or the payment breakdown. Each returns True only when its
' checked steps succeed and the shared PFNerror flag is still False. On failure they call
' BIO_CancelTR and return False.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Obji must be a DataGridView whose columns are read by fixed index: 0 quantity, 1 code, 2
    ''' description, 3 unit price, 5 tax name, 7 warranty, 10 serials, 16 per-item deduction, 18 and
    ''' 19 lot parts. Any change to the grid layout must keep these positions.
    ''' </summary>
    Friend Function Star7000_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                                   ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String,
                                   ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                   ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String) As Boolean

        ' Carac is the width limit for item and free-text lines. CaracRenglon, declared inside the
        ' Try, is the narrower 40-character limit for header and message lines.
        Dim Carac As Integer = 120
        Dim ModoFiscal As String = "F+"
        BIO_Iniciopts()
        Dim dg1 As DataGridView = Obji

        ' PFNerror is shared state and is only reset here when a busy read status clears after the
        ' port restart. If the first status check returns False, a True left over from an earlier
        ' call still aborts at the next check.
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
            Exit Function
        End If

        ' There is a 20 ms pause after the flag check before the first document command is sent.
        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Dim iret, prr, imp0 As Double
        Dim fstr As Boolean
        Dim Dc As Char
        Dim cd As Short
        Dim cd1 As Short
        Try
            Dim CaracRenglon As Integer = 40
            ' VB treats an empty string as equal to Nothing, so an empty name or ID skips the
            ' whole customer block, including address and phone.
            If (clinti <> Nothing And cii <> Nothing) Then 'Asignacion de nombre&rif o ci del cliente
                fstr = Impr_thfka.SendCmd("iR*" & Left(cii, 30)) 'Rif o Ci
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
                fstr = Impr_thfka.SendCmd("iS*" & Left(clinti, CaracRenglon)) 'Razon Social del cliente, Titular
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
                ' A name over 40 characters continues on line "i00" from character 41. For
                ' example, a 60-character name sends characters 41 to 60 there.
                If clinti.Length > CaracRenglon Then
                    ' This continuation line is numbered "i00" and upper-cased, so it is not
                    ' counted in cd1. Address, phone and the later lines still start at "i01".
                    fstr = Impr_thfka.SendCmd("i00" & Mid(UCase(clinti), CaracRenglon + 1, CaracRenglon)) 'Continua el nombre del cliente
                End If

                If diri <> Nothing Then
                    ' cd1 numbers the header lines sequentially. A two-line address uses two
                    ' numbers, so later lines shift down by one.
                    cd1 = cd1 + 1
                    fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left(diri, CaracRenglon)) 'direccion
                    If diri.Length > CaracRenglon Then
                        cd1 = cd1 + 1
                        fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Mid(diri, CaracRenglon + 1, CaracRenglon)) 'direccion
                    End If
                End If

                If tili <> Nothing Then
                    cd1 = cd1 + 1
                    fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("Tlf: " & tili, CaracRenglon)) 'telefono
                End If
            End If

            Dim Linea1 As String = ""
            ' The order number is cut to 19 characters and followed by two spaces. The vendor text
            ' gets the remaining 21 characters. For example, PedNum 1234 gives "Pedido: 1234  "
            ' followed by "Vend: " and the vendor name. vendedor must not be Nothing, or .Length
            ' throws and the Catch path runs.
            Linea1 = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then
                Linea1 = Linea1 & Left("Vend: " & vendedor, CaracRenglon - 19)
            End If
            cd1 = cd1 + 1
            fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left(Linea1, CaracRenglon)) 'Numero Pedido

            If cartaAval <> Nothing Then
                cd1 = cd1 + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, CaracRenglon))
            End If

            If cpaciente <> Nothing Then
                cd1 = cd1 + 1
                ' The text of IDpais sits between the patient name and ID, and the whole line is
                ' cut to 40 characters.
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, CaracRenglon))
            End If

            ' This line depends on the patient ID being present, not on the intervention or
            ' history values it prints.
            If ciipaciente <> Nothing Then
                cd1 = cd1 + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("Intervencion: " & cintervencion & " Historia: " & chistoria, CaracRenglon))
            End If

            ' Only when fewer than nine header numbers are used does one more number get taken.
            ' The order line and then the payment condition are both sent with that same number.
            If cd1 < 9 Then
                cd1 = cd1 + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left(Linea1, CaracRenglon)) 'Numero Pedido
                If Cond_pago = True Then
                    fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, CaracRenglon))
                Else
                    fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("VENTA DE CONTADO", CaracRenglon))
                End If
            End If

            ' This is the last abort point before items. None of the header sends above checks its
            ' own result.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            For mm As Integer = 0 To dg1.Rows.Count - 1
                ' The row's tax name is mapped to a code from "0" to "3" by its position in
                ' DevTaxNameSTR. A name that matches none of them falls back to "0".
                If dg1(5, mm).Value = DevTaxNameSTR(0) Then
                    Dc = "0"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(1) Then
                    Dc = "1"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(2) Then
                    Dc = "2"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(3) Then
                    Dc = "3"
                Else
                    Dc = "0"
                End If

                ' A non-numeric column 16 counts as zero, so no per-item deduction is sent for
                ' that row.
                imp0 = 0
                If IsNumeric(dg1(16, mm).Value) Then
                    imp0 = dg1(16, mm).Value
                End If

                prr = (dg1(3, mm).Value)
                ' iret is only used on the item failure path, where it is stored in TotalWorkBs.
                iret = CDbl(prr * (dg1(0, mm).Value))
                Dim mscrp As String = dg1(2, mm).Value
                If Fis1 = True Then
                    ' With Fis1 set, the printed description becomes "|code|description". This
                    ' longer text is also what the second-line check further down measures.
                    mscrp = "" & "|" & dg1(1, mm).Value.ToString & "|" & dg1(2, mm).Value
                End If
                mscrp = mscrp

                ' A zero or negative quantity prints the description as a plain text line, with no
                ' price or tax.
                If CDbl(dg1(0, mm).Value) <= 0 Then
                    fstr = Impr_thfka.SendCmd("@" & Left(mscrp, Carac)) 'Las notas de credito no permite solo texto, excepto con el DC
                Else
                    Dim Precio1 As String = Format(prr, "0.00")
                    Dim Cantid As String = Format(CDbl(dg1(0, mm).Value), "0.000")
                    ' For example, price 12.5, quantity 2, tax code 1 and description CAFE give
                    ' "GF+112.50||2.000||" followed by ReemP of the description cut to 120
                    ' characters.
                    Dim Linea As String = "G" & ModoFiscal & Dc & "" & Precio1 & "||" & Cantid & "||" & Left(ReemP(mscrp), Carac)
                    Dim cc11 As Integer = 0
                    fstr = Impr_thfka.SendCmd(Linea)
                    ' Each pass waits 60 ms. If the send returned True, the loop ends after one
                    ' pause. Otherwise it runs 15 passes, about 900 ms, before the failure branch
                    ' below runs.
                    Do
                        System.Threading.Thread.Sleep(60)
                        cc11 = cc11 + 1
                    Loop Until fstr = True Or cc11 = 15
                    If cc11 = 15 And fstr = False Then 'LLego al limite de rejugadas
                        TotalWorkBs = iret
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' A positive per-item amount sends the same "GP-*" command used for the subtotal
                ' discount, right after its item and formatted to two decimals.
                If imp0 > 0 Then
                    Dim Precio0 As String = Format(imp0, "0.00")
                    fstr = Impr_thfka.SendCmd("GP-*" & Precio0)
                    System.Threading.Thread.Sleep(50)
                    If fstr = False Then
                        BIO_CancelTR()
                        Return False
                        Exit Function
                    End If
                End If

                ' With Fis3, a description longer than 120 characters prints characters 121 to 240
                ' as an extra text line. Anything beyond 240 is not printed.
                If Fis3 = True And mscrp.Length > Carac Then 'Segundo rengon.
                    fstr = Impr_thfka.SendCmd("@" & Mid(mscrp, Carac + 1, Carac)) ''Envia todas las letras
                End If

                ' The lot line is printed only when both lot columns are non-empty. For example,
                ' "L7" and "B2" print "Lote # L7-B2".
                If CStr(dg1(18, mm).Value) <> "" And CStr(dg1(19, mm).Value) <> "" Then
                    Dim Lineal As String = "Lote # " & dg1(18, mm).Value & "-" & dg1(19, mm).Value
                    fstr = Impr_thfka.SendCmd("@" & Left(Lineal, Carac))
                End If

                If Fis2 And dg1(7, mm).Value <> Nothing Then
                    fstr = Impr_thfka.SendCmd("@ Garantia: " & Left(dg1(7, mm).Value, Carac))
                End If

                If Trim(dg1(10, mm).Value) <> Nothing And PREPARAsERIAL = False Then
                    ' The loop stops one before the last piece of the split, so text after the
                    ' final "#" is not printed. For example, "S1#S2#" prints S1 and S2.
                    Dim Seriales() = Split(dg1(10, mm).Value, "#")
                    For i11 As Integer = LBound(Seriales) To UBound(Seriales) - 1
                        fstr = Impr_thfka.SendCmd("@" & Left("S/N: " & Seriales(i11), Carac))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

            Next


            ' "3" is sent once, after every row, and must precede the barcode, discount and
            ' surcharge commands. If it fails, the document is cancelled.
            fstr = Impr_thfka.SendCmd("3")
            System.Threading.Thread.Sleep(50)
            If fstr = False Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            If Fis5 = True Then
                If SIcodigobarra = True Then 'control de codigo de barra
                    ' The barcode command is built from the order number and is skipped when
                    ' BIO_CodigoBarra returns an empty string.
                    Dim mmcb As String = BIO_CodigoBarra(PedNum, "y")
                    If mmcb <> "" Then
                        fstr = Impr_thfka.SendCmd(mmcb)
                    End If
                End If
            End If

            If prdes > 0 Then
                Dim prd0 As String = Format(prdes, "0.00")
                fstr = Impr_thfka.SendCmd("GP-*" & prd0) '- descuento al subtotal
                System.Threading.Thread.Sleep(50)
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If

            If prRec > 0 Then
                Dim prd0 As String = Format(prRec, "0.00")
                fstr = Impr_thfka.SendCmd("GP+*" & prd0) '+ al subtotal
                System.Threading.Thread.Sleep(50)
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If

            If mensajeNuevo.Length > 2 Then '!!!!Nota 1 en el ticket
                ' cd is a separate counter starting at zero, so these message lines are numbered
                ' again from "i01", independent of the header lines.
                cd = cd + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd, "00") & Left(mensajeNuevo, CaracRenglon)) 'Mensaje 1
            End If

            If Fis8 = True Then
                cd = cd + 1
                ' The exchange-rate note is built from MontoApagar and cut to 40 characters.
                fstr = Impr_thfka.SendCmd("i" & Format(cd, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), CaracRenglon)) 'Envia daros informacion fiscal al cliente, solo afecta la impresión.
            End If

            ' A credit sale closes with "109". A cash sale hands the payment arrays and amounts to
            ' BIO_MediosdePagos, which produces the closing result. Either is followed by a 200 ms
            ' pause.
            If Cond_pago = True Then
                fstr = Impr_thfka.SendCmd("109") 'Abre y cierra totalizando la boleta de venta
                System.Threading.Thread.Sleep(200)
            Else 'Aqui debe seleccionar las formas de pago
                fstr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(200)
            End If
            If fstr = False Then PFNerror = True

            If PFNerror = False Then
                Return True
                Exit Function
            Else
                ' On a late failure, cancellation is sent only if the printer status read reports
                ' True.
                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If
                Return False
            End If

            Exit Function
        Catch ex As Exception
            ' Any exception shows the message box, cancels the document, sets PFNerror and returns
            ' False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
            Exit Function
        End Try
        Return True
    End Function


    ''' <summary>
    ''' This follows the same sequence as Star7000_Legal, but in credit-note mode. It always sends
    ''' the customer block, adds the reference fields taken from nota1, nota2 and serialprt1, and
    ''' omits the order, vendor, patient and payment-condition header lines.
    ''' </summary>
    Friend Function Star7000_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                                        ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String,
                                        ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                        ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        Dim Carac As Integer = 120
        Dim ModoFiscal As String = "C+"
        BIO_Iniciopts()
        Dim dg1 As DataGridView = Obji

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
            Exit Function
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Dim iret, prr, imp0 As Double
        Dim fstr As Boolean
        Dim Dc As Char
        Dim cd As Short
        Dim cd1 As Short
        Try
            Dim CaracRenglon As Integer = 40
            ' Empty or Nothing name and ID are replaced with "No Aplica", so both fields are
            ' always sent, unlike in the invoice.
            If (clinti = "") Then
                clinti = "No Aplica"
            End If
            If (cii = "") Then
                cii = "No Aplica"
            End If

            ' Here the name is sent before the ID, the reverse of the invoice order. Either
            ' failure cancels at once.
            fstr = Impr_thfka.SendCmd("iS*" & Left(clinti, CaracRenglon)) 'Razon Social del cliente, Titular
            If fstr = False Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            fstr = Impr_thfka.SendCmd("iR*" & Left(cii, 30)) 'Rif o Ci
            If fstr = False Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            'Aqui chic Fecha comprobante

            If serialprt1 = "" Then
                serialprt1 = "No Aplica"
            End If

            ' nota1 is cut to 15 characters. A failure here, like the next two, only sets
            ' PFNerror, and the check runs after the address and phone lines are sent.
            fstr = Impr_thfka.SendCmd("iF*" & Left(nota1, 15))
            If fstr = False Then
                PFNerror = True
            End If

            ' serialprt1 is cut to 32 characters and defaults to "No Aplica" when empty.
            fstr = Impr_thfka.SendCmd("iI*" & Left(serialprt1, 32))
            If fstr = False Then
                PFNerror = True
            End If

            ' This takes the first six and last two characters of nota2. For example, "ABCDEFGHIJ"
            ' sends "ABCDEFIJ". If nota2 is shorter than eight characters, characters overlap or
            ' repeat.
            fstr = Impr_thfka.SendCmd("iD*" & Left(nota2, 6) & Right(nota2, 2))
            If fstr = False Then
                PFNerror = True
            End If


            ' Without the name gate used by the invoice, address and phone print whenever they are
            ' non-empty, numbered from "i01".
            If diri <> Nothing Then
                cd1 = cd1 + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left(diri, CaracRenglon)) 'direccion
                If diri.Length > CaracRenglon Then
                    cd1 = cd1 + 1
                    fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Mid(diri, CaracRenglon + 1, CaracRenglon)) 'direccion
                End If
            End If

            If tili <> Nothing Then
                cd1 = cd1 + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd1, "00") & Left("Tlf: " & tili, CaracRenglon)) 'telefono
            End If

            ' This catches a failure of any of the three reference fields before any item is sent.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            For mm As Integer = 0 To dg1.Rows.Count - 1
                ' This is the same tax-name to code mapping as in the invoice. The code is
                ' combined with "C+" in each item line.
                If dg1(5, mm).Value = DevTaxNameSTR(0) Then
                    Dc = "0"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(1) Then
                    Dc = "1"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(2) Then
                    Dc = "2"
                ElseIf dg1(5, mm).Value = DevTaxNameSTR(3) Then
                    Dc = "3"
                Else
                    Dc = "0"
                End If

                imp0 = 0
                If IsNumeric(dg1(16, mm).Value) Then
                    imp0 = dg1(16, mm).Value
                End If

                prr = (dg1(3, mm).Value)
                iret = CDbl(prr * (dg1(0, mm).Value))
                Dim mscrp As String = dg1(2, mm).Value
                If Fis1 = True Then
                    mscrp = "" & "|" & dg1(1, mm).Value.ToString & "|" & dg1(2, mm).Value
                End If
                mscrp = mscrp

                ' Rows with zero or negative quantity still print only as text inside the credit
                ' note.
                If CDbl(dg1(0, mm).Value) <= 0 Then
                    fstr = Impr_thfka.SendCmd("@" & Left(mscrp, Carac)) 'Las notas de credito no permite solo texto, excepto con el DC
                Else
                    Dim Precio1 As String = Format(prr, "0.00")
                    Dim Cantid As String = Format(CDbl(dg1(0, mm).Value), "0.000")
                    ' Apart from the "GC+" prefix, the item line format, the 120-character cut and
                    ' the 15-pass wait match the invoice.
                    Dim Linea As String = "G" & ModoFiscal & Dc & "" & Precio1 & "||" & Cantid & "||" & Left(ReemP(mscrp), Carac)
                    Dim cc11 As Integer = 0
                    fstr = Impr_thfka.SendCmd(Linea)
                    Do
                        System.Threading.Thread.Sleep(60)
                        cc11 = cc11 + 1
                    Loop Until fstr = True Or cc11 = 15
                    If cc11 = 15 And fstr = False Then 'LLego al limite de rejugadas
                        TotalWorkBs = iret
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                If imp0 > 0 Then
                    Dim Precio0 As String = Format(imp0, "0.00")
                    fstr = Impr_thfka.SendCmd("GP-*" & Precio0)
                    System.Threading.Thread.Sleep(50)
                    If fstr = False Then
                        BIO_CancelTR()
                        Return False
                        Exit Function
                    End If
                End If

                If Fis3 = True And mscrp.Length > Carac Then 'Segundo rengon.
                    fstr = Impr_thfka.SendCmd("@" & Mid(mscrp, Carac + 1, Carac)) ''Envia todas las letras
                End If

                ' Lot, warranty and serial lines follow the same rules as in the invoice: both lot
                ' parts are required, Fis2 enables the warranty line, and the last "#" piece is
                ' not printed.
                If CStr(dg1(18, mm).Value) <> "" And CStr(dg1(19, mm).Value) <> "" Then
                    Dim Lineal As String = "Lote # " & dg1(18, mm).Value & "-" & dg1(19, mm).Value
                    fstr = Impr_thfka.SendCmd("@" & Left(Lineal, Carac))
                End If

                If Fis2 And dg1(7, mm).Value <> Nothing Then
                    fstr = Impr_thfka.SendCmd("@ Garantia: " & Left(dg1(7, mm).Value, Carac))
                End If

                If Trim(dg1(10, mm).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Seriales() = Split(dg1(10, mm).Value, "#")
                    For i11 As Integer = LBound(Seriales) To UBound(Seriales) - 1
                        fstr = Impr_thfka.SendCmd("@" & Left("S/N: " & Seriales(i11), Carac))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

            Next


            ' "3" again separates the items from the subtotal adjustments, and its failure cancels
            ' the note.
            fstr = Impr_thfka.SendCmd("3")
            System.Threading.Thread.Sleep(50)
            If fstr = False Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If

            If Fis5 = True Then
                If SIcodigobarra = True Then 'control de codigo de barra
                    Dim mmcb As String = BIO_CodigoBarra(PedNum, "y")
                    If mmcb <> "" Then
                        fstr = Impr_thfka.SendCmd(mmcb)
                    End If
                End If
            End If

            If prdes > 0 Then
                Dim prd0 As String = Format(prdes, "0.00")
                ' The discount and surcharge amounts are sent as given, formatted to two decimals,
                ' and any nonzero value that is not positive is skipped.
                fstr = Impr_thfka.SendCmd("GP-*" & prd0) '- descuento al subtotal
                System.Threading.Thread.Sleep(50)
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If

            If prRec > 0 Then
                Dim prd0 As String = Format(prRec, "0.00")
                fstr = Impr_thfka.SendCmd("GP+*" & prd0) '+ al subtotal
                System.Threading.Thread.Sleep(50)
                If fstr = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If

            ' Message lines restart at "i01" through cd, since cd1 holds only the address and
            ' phone numbering here.
            If mensajeNuevo.Length > 2 Then '!!!!Nota 1 en el ticket
                cd = cd + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd, "00") & Left(mensajeNuevo, CaracRenglon)) 'Mensaje 1
            End If

            If Fis8 = True Then
                cd = cd + 1
                fstr = Impr_thfka.SendCmd("i" & Format(cd, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), CaracRenglon)) 'Envia daros informacion fiscal al cliente, solo afecta la impresión.
            End If

            ' The note closes the same way as the invoice: "109" when Cond_pago is True, otherwise
            ' the payment breakdown through BIO_MediosdePagos.
            If Cond_pago = True Then
                fstr = Impr_thfka.SendCmd("109") 'Abre y cierra totalizando la boleta de venta
                System.Threading.Thread.Sleep(200)
            Else 'Aqui debe seleccionar las formas de pago
                fstr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(200)
            End If
            If fstr = False Then PFNerror = True

            If PFNerror = False Then
                Return True
                Exit Function
            Else
                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If
                Return False
            End If

            Exit Function
        Catch ex As Exception
            ' Any exception cancels the note, sets PFNerror and returns False after showing the
            ' message.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
            Exit Function
        End Try
        Return True
    End Function

End Class
