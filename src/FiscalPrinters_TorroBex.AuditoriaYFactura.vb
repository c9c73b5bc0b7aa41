' Builds framed commands for a fiscal printer, sends them over its serial port, and drives the
' printing of a full invoice. The two audit-memory report functions build one frame each: STX,
' SEC, a command byte, separated fields, a key byte, ETX and four checksum bytes. They write the
' frame to PuertoFiscalPrinter and reduce the printer's reply to "OK||" or "ER|code|text".
' RIGLegal checks the printer and opens the invoice, then sends one item per grid row with its
' extra text lines. It then applies per-tax-group discounts and the IGTF amount, makes a partial
' close, prints footer lines and makes the final close. A failure after opening cancels the fiscal
' document and sets PFNerror, which the final check reads.
Imports System.Text
Partial Public Class FiscalPrinters_TorroBex
    'maquina Fiscal
    Private Function RepMemoriaAuditoriaxNumero(Nnum1 As String, Nnum2 As String, Ncle As String) As String
        ' Requests the audit-memory report by number range with command byte 61, where Nnum1 and
        ' Nnum2 bound the range and the first character of Ncle becomes the key byte. Both
        ' conversions sit outside the Try, so an exception from them reaches the caller instead of
        ' becoming the ER string.
        Dim bnum1() As Byte = DevolverTextoFormateado(Nnum1)
        Dim bnum2() As Byte = DevolverTextoFormateado(Nnum2)
        Try
            ' The numeric code passes through a String and becomes the byte 61 again when it is
            ' stored at index 2.
            Dim comando As String = Convert.ToDecimal(61)
            Dim i As Integer
            ' UBound gives the last index, and the copy loops stop one short of it, so the final
            ' byte of each formatted value is never copied into the frame.
            Dim intTamano_nom1 As Integer = UBound(bnum1)
            Dim intTamano_nom2 As Integer = UBound(bnum2)
            ' Holds 4 header bytes, the copied bytes of both values, two separators, the key byte,
            ' ETX and 4 BCC bytes. With two 6-byte values, 5 bytes of each are copied and the
            ' array is 22 long.
            Dim bytComando(11 + intTamano_nom1 + intTamano_nom2) As Byte
            bytComando(0) = STX
            bytComando(1) = SEC
            bytComando(2) = comando
            bytComando(3) = SEP
            Dim x As Integer = 4
            For i = 0 To intTamano_nom1 - 1
                bytComando(x) = bnum1(i)
                x += 1
            Next
            bytComando(x) = SEP
            x += 1
            For i = 0 To intTamano_nom2 - 1
                bytComando(x) = bnum2(i)
                x += 1
            Next
            bytComando(x) = SEP
            x += 1
            bytComando(x) = Asc(Ncle)
            x += 1
            bytComando(x) = ETX
            ' GettheBcc receives the whole array while its last four positions are still zero, and
            ' the four bytes it returns then fill those positions.
            Dim bytbcc As Byte() = GettheBcc(bytComando)
            x += 1
            bytComando(x) = bytbcc(0)
            x += 1
            bytComando(x) = bytbcc(1)
            x += 1
            bytComando(x) = bytbcc(2)
            x += 1
            bytComando(x) = bytbcc(3)
            PuertoFiscalPrinter.Write(bytComando, 0, bytComando.Length)
            Dim respuesta As String = RecibirComando()
            ' Appending Chr(28) adds one more field to the split. Field 3 goes to
            ' ValidarRespuestas, whose reply is split on | into status, code and text. A reply
            ' with too few fields throws an exception, which ends in the generic ER string.
            Dim respuesta_fragmentada() As String = Split(respuesta & Chr(28), Chr(28))
            Dim respuesta_fragmentada2() As String = Split(ValidarRespuestas(respuesta_fragmentada(3)), "|")
            If respuesta_fragmentada2(0) = "OK" Then
                Return "OK||"
            Else
                Return "ER|" & respuesta_fragmentada2(1) & "|" & respuesta_fragmentada2(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    Private Function RepMemoriaAuditoriaxFecha(Nfecha1 As String, Nfecha2 As String, Ncle As String) As String
        ' Uses the same frame and reply handling as the number-range report, with command byte 60
        ' and the two formatted dates as the range.
        Dim bFecha1() As Byte = DevolverTextoFormateado(Nfecha1)
        Dim bFecha2() As Byte = DevolverTextoFormateado(Nfecha2)
        Try
            Dim comando As String = Convert.ToDecimal(60)
            Dim i As Integer
            Dim intTamano_Fecha1 As Integer = UBound(bFecha1)
            Dim intTamano_Fecha2 As Integer = UBound(bFecha2)
            ' Sized to exactly the bytes written below: 12 fixed bytes plus UBound bytes from each
            ' date.
            Dim bytComando(11 + intTamano_Fecha1 + intTamano_Fecha2) As Byte
            bytComando(0) = STX
            bytComando(1) = SEC
            bytComando(2) = comando
            bytComando(3) = SEP
            Dim x As Integer = 4
            For i = 0 To intTamano_Fecha1 - 1
                bytComando(x) = bFecha1(i)
                x += 1
            Next
            bytComando(x) = SEP
            x += 1
            For i = 0 To intTamano_Fecha2 - 1
                bytComando(x) = bFecha2(i)
                x += 1
            Next
            bytComando(x) = SEP
            x += 1
            bytComando(x) = Asc(Ncle)
            x += 1
            bytComando(x) = ETX
            Dim bytbcc As Byte() = GettheBcc(bytComando)
            x += 1
            bytComando(x) = bytbcc(0)
            x += 1
            bytComando(x) = bytbcc(1)
            x += 1
            bytComando(x) = bytbcc(2)
            x += 1
            bytComando(x) = bytbcc(3)
            PuertoFiscalPrinter.Write(bytComando, 0, bytComando.Length)
            Dim respuesta As String = RecibirComando()
            Dim respuesta_fragmentada() As String = Split(respuesta & Chr(28), Chr(28))
            Dim respuesta_fragmentada2() As String = Split(ValidarRespuestas(respuesta_fragmentada(3)), "|")
            If respuesta_fragmentada2(0) = "OK" Then
                Return "OK||"
            Else
                Return "ER|" & respuesta_fragmentada2(1) & "|" & respuesta_fragmentada2(2)
            End If
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    'facturacion
    Friend Function RIGLegal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double) As Boolean
        ' Prints a complete fiscal invoice from the grid passed as Obji and returns True only when
        ' PFNerror is still False after the final close. The grid is read by column index: 0
        ' quantity, 1 code, 2 description, 3 price, 5 tax name, 7 guarantee, 10 serials and 16
        ' line discount percent.
        Dim IngDgv As DataGridView = Obji
        Dim monto As Double
        Dim taxsimbol As String
        Dim mddx As Integer
        mddx = 50 '<---- NO MODIFICAR
        Dim Nr_Serial_Ctrl As Single
        ' Cleared for each invoice, because overflow serials collected in the loop decide whether
        ' the separate serial sheet is printed after the close.
        SerialesAdd.Length = 0
        PFNerror = False
        Dim chequed1 As Boolean = RIGCheckPrinter()
        If chequed1 = False Then
            ' Leaves with the default False before anything is sent to the printer.
            Exit Function
        End If
        PFNerror = False
        ' An empty name or ID prints the invoice to a generic non-taxpayer with ID 0.
        If clinti = "" Or cii = "" Then
            cii = "0"
            clinti = "NO CONTRIBUYENTE"
        End If
        cii = ToFixRiCustomer(cii)
        ' The name is cut to mddx (50) characters. A failed open still calls RIGCancelDocFiscal
        ' and sets PFNerror.
        Dim Abierto As Boolean = AbrirFactura(ReemP(Left(clinti, mddx)), ReemP(cii))
        If Abierto = False Then
            RIGCancelDocFiscal()
            PFNerror = True
            Return False
        End If
        Try
            Dim a As Integer
            For a = 0 To IngDgv.Rows.Count - 1
                ' Tax names map to printer symbols by DevTaxNameSTR position: 0 is E, 1 is G, 2 is
                ' R, 3 is A and 5 is P. Position 4 and any unknown name fall to E.
                If IngDgv(5, a).Value = DevTaxNameSTR(0) Then
                    taxsimbol = "E"
                ElseIf IngDgv(5, a).Value = DevTaxNameSTR(1) Then
                    taxsimbol = "G"
                ElseIf IngDgv(5, a).Value = DevTaxNameSTR(2) Then
                    taxsimbol = "R"
                ElseIf IngDgv(5, a).Value = DevTaxNameSTR(3) Then
                    taxsimbol = "A"
                ElseIf IngDgv(5, a).Value = DevTaxNameSTR(5) Then
                    taxsimbol = "P"
                Else
                    taxsimbol = "E"
                End If
                Dim DctoLinea As Double = 0
                ' A non-numeric or empty discount cell leaves the line discount at 0.
                If IsNumeric(IngDgv(16, a).Value) Then
                    DctoLinea = IngDgv(16, a).Value
                End If
                monto = IngDgv(3, a).Value
                ' With price 100, a 10% line discount and prRec 5, the amount sent is 100 - 10 =
                ' 90, then 90 + 4.5 = 94.5.
                Dim ValDecto As Double = monto * DctoLinea / 100
                monto = monto - ValDecto
                Dim ValRecargo As Double = monto * prRec / 100
                monto = monto + ValRecargo
                Dim XX As String = IngDgv(2, a).Value
                If Fis1 Then
                    XX = IngDgv(1, a).Value.ToString & "-" & IngDgv(2, a).Value
                End If
                ' Item text is limited to 31 characters (50 - 19).
                Dim mddx2 As Integer = mddx - 19
                If DctoLinea > 0 Then
                    RIG_LineaEXFiscal(ReemP("Descuento en Producto (" & DctoLinea & "%) Por " & ValDecto))
                End If
                If Fis2 And (IngDgv(7, a).Value <> Nothing) Then
                    RIG_LineaEXFiscal(ReemP("Gtia: " & Left(IngDgv(7, a).Value, 40)))
                End If
                ' Column 10 holds serials joined by #. The loop stops before the last piece, so
                ' text after the final # is never printed. The counter spans the whole invoice:
                ' the first three serials print as lines under their items, and each later one
                ' only adds text to SerialesAdd.
                If Trim(IngDgv(10, a).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim SER_AR() As String = Split(IngDgv(10, a).Value, "#")
                    Dim RI As Integer
                    For RI = LBound(SER_AR) To UBound(SER_AR) - 1
                        If Nr_Serial_Ctrl > 2 Then
                            SerialesAdd.Append("nueva lienea")
                        Else
                            RIG_LineaEXFiscal(ReemP(Left("**S/N:" & SER_AR(RI), 40)))
                        End If
                        Nr_Serial_Ctrl = Nr_Serial_Ctrl + 1
                    Next RI
                End If
                ' With Fis3, a description over 33 characters is split. Above 41 characters, the
                ' first 40 print as a separate line and the item keeps characters 41 to 71.
                ' Otherwise the first 31 print and the item keeps the next 31. For example, a
                ' 38-character text prints 31 characters and sends the last 7 as the item.
                If Fis3 And XX.Length > mddx2 + 2 Then
                    If XX.Length > 41 Then
                        RIG_LineaEXFiscal(Left(ReemP(XX), 40))
                        XX = Mid(XX, 41, mddx2)
                    Else
                        RIG_LineaEXFiscal(Left(ReemP(XX), mddx2))
                        XX = Mid(XX, mddx2 + 1, mddx2)
                    End If
                End If
                ' A zero or negative quantity turns the row into a text line with no charge.
                If (IngDgv(0, a).Value <= 0) Then
                    RIG_LineaEXFiscal(Left(ReemP(XX), mddx2))
                Else
                    ' Only commas are removed, so where the decimal separator is a comma, a
                    ' quantity of 2.5 is sent as 00002500.
                    Dim CantStr As String = Replace(Format(CDbl(IngDgv(0, a).Value), "00000.000"), ",", "")
                    Dim MontostrY0 As String = Replace(My_Formati(monto, 2, 0), ",", "")
                    ' A rejected item cancels the whole document.
                    If Not RIG_ItemProd(Left(ReemP(XX), mddx2), CantStr, MontostrY0, taxsimbol) Then
                        RIGCancelDocFiscal()
                        PFNerror = True
                        Return False
                    End If
                End If
                If (SIcodigobarra) Then
                    If (Fis6 And CodPartfis > 0) Then
                        RIGCodigoBarra(PrepareCodeClic(IngDgv(1, a).Value, IngDgv(0, a).Value, PedNum, a))
                    End If
                End If
            Next
            ' The global discount is sent per tax group, only for groups whose subtotal field is
            ' positive. Fields 1 to 5 map to E, P, R, G and A, and the padded pipes keep indices 1
            ' to 5 valid when the reply is short.
            If prdes > 0 Then
                Dim subT As String = SubTotal()
                Dim subTA() As String = Split(subT & "|||||||", "|")
                Dim mmst As String = subTA(1)
                If Val(mmst) > 0 Then
                    DescuentoX("E", prdes)
                End If
                mmst = subTA(2)
                If Val(mmst) > 0 Then DescuentoX("P", prdes)
                mmst = subTA(3)
                If Val(mmst) > 0 Then DescuentoX("R", prdes)
                mmst = subTA(4)
                If Val(mmst) > 0 Then DescuentoX("G", prdes)
                mmst = subTA(5)
                If Val(mmst) > 0 Then DescuentoX("A", prdes)
            End If
            If NmontoIGTF > 0 Then ImpuestoIGTF(NmontoIGTF)
            ' PFNerror is reset here and read after RIG_CierreTotal, so the final result depends
            ' on whether anything sets it again, not on the return value of RIG_CierreTotal.
            PFNerror = False
            If Not RIG_CierreParcial() Then
                RIGCancelDocFiscal()
                PFNerror = True
                Return False
            End If
            ' The address prints in up to two 40-character lines, and the phone line appears only
            ' when an address is present.
            If diri.Length > 1 Then
                RIG_LineaEXFiscal("Direccion Fiscal:")
                RIG_LineaEXFiscal(ReemP(Left(diri, 40)))
                If (diri.Length > 40) Then
                    RIG_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                End If
                If tili.Length > 1 Then RIG_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If
            ' Cash sales print the payment detail and the amount paid, while credit sales print
            ' only the due date.
            If Cond_pago = False Then RIG_LineaEXFiscal("Forma de Pago: " & ReemP(det_Pago))
            If Cond_pago = False Then RIG_LineaEXFiscal("Pagado: " & Mone.ToString & " " & Mipago1)
            If Cond_pago Then RIG_LineaEXFiscal("Credito, Vence el: " & ReemP(FechaVence))
            If prdes > 0 Then RIG_LineaEXFiscal(Left("** Descuento " & prdes & " % " & Tot_Desc, 40))
            If prRec > 0 Then RIG_LineaEXFiscal(Left("** Recargo   " & prRec & " % " & Tot_Recargo, 40))
            ' Comparing with Nothing treats an Integer 0 and an empty String as absent, so these
            ' lines are skipped for 0 and for empty text.
            If PedNum <> Nothing Then RIG_LineaEXFiscal(Left("Pedido: " & PedNum, 40))
            If vendedor.Length > 2 Then RIG_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))
            If cartaAval <> Nothing Then RIG_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))
            If cpaciente <> Nothing Then RIG_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            If ciipaciente <> Nothing Then RIG_LineaEXFiscal(Left("Intervencion: " & cintervencion, 40))
            If ciipaciente <> Nothing Then RIG_LineaEXFiscal(Left("Historia: " & chistoria, 40))
            If mensajeNuevo <> Nothing Then
                RIG_LineaEXFiscal(Left(mensajeNuevo, 40))
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then RIG_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))
            If IsContribuyente = False Then RIG_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))
            If FisMsgDynamic.Length > 2 Then
                RIG_LineaEXFiscal(Left(FisMsgDynamic.ToString, 40))
                If FisMsgDynamic.Length > 40 Then RIG_LineaEXFiscal(Mid(FisMsgDynamic.ToString, 41, 40))
            End If
            If Fis8 Then RIG_LineaEXFiscal(Left(ColetillaTasaCambioFiscal(MontoApagar, 0), 40))
            RIG_CierreTotal()
            If PFNerror = False Then
                ' The serial sheet prints only after a successful close, and only when overflow
                ' serials were collected.
                If SerialesAdd.Length > 1 Then RIG_hojaseriales(IngDgv, clinti, cii, 40)
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Any exception after opening cancels the document, sets PFNerror and tells the user
            ' that the print will be cancelled.
            RIGCancelDocFiscal()
            PFNerror = True
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al facturar")
            Return False
        End Try
    End Function
End Class
