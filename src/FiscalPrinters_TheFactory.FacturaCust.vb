' Prints one invoice on a fiscal printer by sending a fixed sequence of commands through
' Impr_thfka.SendCmd. It sends the header lines first, then one item command per grid row with its
' extra text lines, then the total command, the invoice-wide percentage adjustments and a closing
' step. The closing step is a plain close for credit sales and BIO_MediosdePagos for cash sales.
' PFNerror is shared state: it is read before and during printing and set in the exception
' handler. Each failure path calls BIO_CancelTR and returns False.
Imports System.Threading
Partial Public Class FiscalPrinters_TheFactory
    '------
    Friend Overloads Function CUST_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                         ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String,
                                         ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String,
                                         ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double,
                                         ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String) As Boolean
        '-----
        Dim indice As Short
        ' A separate counter for the closing message, so that line is always numbered 01 no matter
        ' how many header lines were sent.
        Dim indiceMsg As Short
        Dim MontoIVAstr As Double
        Dim Grid As DataGridView
        '-----
        Grid = Obji
        '------
        Dim MontoDesc, MontoCantidad As Double
        Dim mtasstr As Char
        Dim mREADst As Boolean
        Dim ret As Boolean
        ' Caps every "@" text line and each item description at 120 characters.
        Dim LineasProducto As Integer = 120 '960 / 8
        '-------
        mREADst = BIO_GetReadStatus()
        ' A true status read counts as an error, so the invoice is never opened and the block
        ' below cancels.
        If mREADst Then PFNerror = True
        BIO_Checkflagf21()
        '-----------
        Thread.Sleep(100)
        '----
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        '---
        Try
            '-----
            Dim ancho As Integer
            '------
            ancho = 56
            ' In VB, a String compared with Nothing is compared with "", so an empty name or id
            ' skips the whole client block just as Nothing does.
            If clinti <> Nothing And cii <> Nothing Then
                indice += 1
                ' Each header line is "i", a two-digit line number, then text; the id line is cut
                ' to 30 characters.
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left(IDpais.ToString & " " & cii, 30))
                '    Cheque control de error
                If ret = False Then BIO_CancelTR() : Return False
                indice += 1
                ' ancho - 9 is 47, the space left after "CLIENTE: " (9 characters) in a
                ' 56-character line.
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("CLIENTE: " & Left(UCase(clinti), ancho - 9), ancho))
                '    Cheque control de error
                If ret = False Then BIO_CancelTR() : Return False
                ' With a 60-character name, the first line holds characters 1 to 47 and this line
                ' holds 48 to 60; anything past character 103 is not printed.
                If clinti.Length > (ancho - 9) Then
                    indice += 1
                    ' The results of this send and the sends below are not checked.
                    ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Mid(UCase(clinti), (ancho - 9) + 1, ancho))
                End If
                '-----
                If diri <> Nothing Then
                    indice += 1
                    ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left(diri, ancho))
                    '----
                    If diri.Length > ancho Then
                        indice += 1
                        ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Mid(diri, ancho + 1, ancho))
                    End If
                    '----
                End If
                '----
                If tili <> Nothing Then
                    indice += 1
                    ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("Tlf: " & tili, ancho))
                End If
                '-----
            End If
            Dim PrintPed As String
            PrintPed = ""
            ' The order part is cut to 19 characters and padded with two spaces; the seller is
            ' added only when longer than 2 characters and is cut to 37.
            PrintPed = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then PrintPed &= Left("Vend: " & vendedor, ancho - 19)
            indice += 1
            ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left(PrintPed, ancho))
            '----
            If cartaAval <> Nothing Then
                indice += 1
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, ancho))
            End If
            '----
            If cpaciente <> Nothing Then
                indice += 1
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, ancho))
            End If
            '------
            If ciipaciente <> Nothing Then
                indice += 1
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("Intervencion: " & cintervencion & " Historia: " & chistoria, ancho))
            End If
            '-------
            If indice < 9 Then
                indice += 1
                ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left(PrintPed, ancho))
                '----
                If Cond_pago Then
                    ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, ancho))
                Else
                    ret = Impr_thfka.SendCmd("i" & Format(indice, "00") & Left("VENTA DE CONTADO", ancho))
                End If
            End If
            '----
            '/////////////////////////
            '-----
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            '----
            Dim i As Integer
            For i = 0 To Grid.Rows.Count - 1
                '-----
                If Grid.Item(5, i).Value = DevTaxNameSTR(0) Then
                    mtasstr = " "c
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(1) Then
                    mtasstr = "!"c
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(2) Then
                    mtasstr = """"c
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(3) Then
                    mtasstr = "#"c
                Else
                    mtasstr = " "c
                End If
                '-----
                If IsNumeric(Grid.Item(16, i).Value) Then MontoIVAstr = Grid.Item(16, i).Value Else MontoIVAstr = 0
                '-----
                '          Cantidad*precio       t.asa+%iva
                MontoCantidad = CDbl(Grid.Item(3, i).Value)
                ' Column 3 is the price and column 0 the quantity; their product is kept only to
                ' be stored in TotalWorkBs if this item fails.
                MontoDesc = MontoCantidad * CDbl(Grid.Item(0, i).Value)
                Dim mi6producto As String
                mi6producto = CStr(Grid.Item(2, i).Value)
                ' With Fis1, the column 1 code and a dash are put in front of the description.
                If Fis1 Then
                    mi6producto = Grid.Item(1, i).Value.ToString & "-" & Grid.Item(2, i).Value
                End If
                '------
                Dim txt3 As String
                ' A zero or negative quantity prints the description as a text line with no
                ' amount.
                If CDbl(Grid.Item(0, i).Value) <= 0 Then
                    ret = Impr_thfka.SendCmd("@" & Left(mi6producto, LineasProducto))
                Else
                    Dim MontoCadena, cantCadena As String
                    MontoCadena = Replace(Replace(Format(MontoCantidad, IdBsFormat), ",", ""), ".", "")
                    ' A quantity of 2 formats as "00002.000" and becomes "00002000", always eight
                    ' digits once the separators are removed.
                    cantCadena = Replace(Replace(Format(CDbl(Grid.Item(0, i).Value), "00000.000"), ",", ""), ".", "")
                    '------
                    txt3 = mtasstr & MontoCadena & cantCadena & Left(ReemP(mi6producto), LineasProducto)
                    Dim contador As Integer
                    contador = 0
                    ret = Impr_thfka.SendCmd(txt3)
                    ' ret is set once before the loop, so True ends the wait after one 60 ms pause
                    ' and False runs all 15 pauses (900 ms) before the cancel below.
                    Do
                        Thread.Sleep(60) : contador += 1
                    Loop Until ret Or contador = 15
                    If contador = 15 And ret = False Then
                        TotalWorkBs = MontoDesc
                        mREADst = BIO_GetReadStatus() : BIO_CancelTR()
                        Return False
                    End If
                End If
                '------
                If MontoIVAstr > CDbl(0) Then
                    ' If the decimal separator is a comma, 5 becomes "05,00" and then "0500". Both
                    ' commas and dots are removed, so a dot separator gives the same digits.
                    Dim h As String = Format(MontoIVAstr, "00.00")
                    ' Values of 100 or more give more digits, e.g. 150 becomes "150.00" and then
                    ' "15000".
                    ret = Impr_thfka.SendCmd("p-" & Replace(Replace(h, ",", ""), ".", ""))
                    System.Threading.Thread.Sleep(50)
                    If ret = False Then BIO_CancelTR() : Return False
                End If
                '------
                If Fis3 And mi6producto.Length > LineasProducto Then
                    ret = Impr_thfka.SendCmd("@" & Mid(mi6producto, LineasProducto + 1, LineasProducto))
                End If
                Dim mi6lote As String
                mi6lote = ""
                ' The lot line is built only when both column 18 and column 19 are non-empty, so
                ' the length test below passes whenever it was built.
                If CStr(Grid.Item(18, i).Value) <> "" And CStr(Grid.Item(19, i).Value) <> "" Then mi6lote = " Lote # " & Grid.Item(18, i).Value & "-" & Grid.Item(19, i).Value
                If mi6lote.Length > 3 Then ret = Impr_thfka.SendCmd("@" & Left(mi6lote, LineasProducto))
                '--------
                If Fis2 And Grid.Item(7, i).Value <> Nothing Then
                    ret = Impr_thfka.SendCmd("@ " & "Garantia: " & Left(Grid.Item(7, i).Value, LineasProducto))
                End If
                Dim seriales() As String
                ' Column 10 holds serials joined by "#". The loop stops one short of the last
                ' piece, so "A#B#" splits into A, B and "" and prints A and B.
                If Trim(Grid.Item(10, i).Value) <> Nothing And (Not PREPARAsERIAL) Then
                    seriales = Split(Grid.Item(10, i).Value, "#")
                    Dim j As Integer
                    For j = LBound(seriales) To UBound(seriales) - 1
                        ret = Impr_thfka.SendCmd("@" & Left("S/N: " & seriales(j), LineasProducto))
                    Next
                End If
            Next i
            '-----
            '   TOTAL DE LA FACTURA 
            ret = Impr_thfka.SendCmd("3")
            System.Threading.Thread.Sleep(50)
            '    Cheque control de error
            If ret = False Then BIO_CancelTR() : Return False
            '-----
            If Fis5 Then
                ' A barcode built from the order number is printed only with both Fis5 and
                ' SIcodigobarra; an empty result sends nothing.
                If SIcodigobarra Then
                    Dim mipedCB As String = BIO_CodigoBarra(CStr(PedNum), "y")
                    If mipedCB <> "" Then ret = Impr_thfka.SendCmd(mipedCB)
                End If
            End If
            '----
            If prdes > 0 Then
                ' prdes is a discount percentage on the whole invoice, sent after the total with
                ' the same digit format as the item percentages.
                Dim d As String = Format(prdes, "00.00")
                ret = Impr_thfka.SendCmd("p-" & Replace(Replace(d, ",", ""), ".", ""))
                System.Threading.Thread.Sleep(50)
                If ret = False Then BIO_CancelTR() : Return False
            End If
            '-----
            If prRec > 0 Then
                ' prRec works the same way with "p+" as a surcharge.
                Dim d As String = Format(prRec, "00.00")
                ret = Impr_thfka.SendCmd("p+" & Replace(Replace(d, ",", ""), ".", ""))
                System.Threading.Thread.Sleep(50)
                If ret = False Then BIO_CancelTR() : Return False
            End If
            '--------
            If mensajeNuevo.Length > 2 Then
                indiceMsg += 1
                ret = Impr_thfka.SendCmd("i" & Format(indiceMsg, "00") & Left(mensajeNuevo, ancho))
            End If
            '------
            If Cond_pago Then
                ' A credit sale closes with no payment entered.
                ret = Impr_thfka.SendCmd("109") '   Cierre sin medio de pago
                System.Threading.Thread.Sleep(50)
            Else
                ' A cash sale passes the payment details and amounts to BIO_MediosdePagos, whose
                ' result decides success.
                ret = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(50)
            End If
            '-----
            If Not PFNerror And ret Then
                Return True
            Else
                ' Success needs PFNerror clear and the closing step's result True; otherwise the
                ' sale is cancelled only if the status read returns true.
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If
            '-----
        Catch ex As Exception
            ' Any exception is shown to the user, cancels the sale and sets PFNerror, so later
            ' calls stop at the check near the top.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR() : PFNerror = True : Return False
        End Try
        '-----
    End Function
End Class
