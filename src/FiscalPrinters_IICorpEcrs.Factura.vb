' Prints a fiscal invoice through the DTPDfiscal driver from the item rows of a DataGridView,
' returning True only when the document closes without a reported error. It first clears any
' pending printer transaction, opens the fiscal document with the client name and ID, and prints
' header comment lines. It then walks each row, emitting an item or a comment line plus optional
' per-item discount, lot, warranty, serial and barcode lines. Global discount, surcharge, subtotal
' with the IGTF amount, footer messages and payments follow before the close. Any positive return
' code goes to QUO_StatusErroRCMD, and a failure cancels the transaction and returns False, with
' PFNerror as the shared failure flag.
Imports PrepHKATEF

Partial Public Class FiscalPrinters_IICorpEcrs

    '____________II Corporation____________________
    Friend Function QUOLegal(ByVal Det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double)
        Dim mnErr As Integer
        Dim lErrNumber As Long
        Dim varRetorno As Object
        Dim lDrvCode As Long
        Dim filDgv As Integer
        Dim montoIVA, prIva As Double
        Dim siIVA As Boolean
        Dim DgvTabla As DataGridView = Obji
        Dim ptaxSys As UInt16
        Dim rif As String
        Dim iret As Integer
        Dim ClienteDoc As String
        Dim ancho As Integer = 100
        Dim noFiscal As UInteger
        Dim prRecItem As Double

        ' Starts the session and cancels any transaction still open on the printer, so the new
        ' document does not continue a half-printed one.
        QUO_Iniciopts()
        If QUO_GetReadStatus() Then
            QUO_CancelTR()
        End If
        System.Threading.Thread.Sleep(1)

        ' When the shared failure flag is already set, the open transaction is cancelled and
        ' nothing is printed.
        If PFNerror Then
            QUO_CancelTR()
            Return False
        End If

        Try
            Dim prdpos As Integer
            Dim srta As String = ""
            Dim abr As Integer = 100
            clinti = ReemP(clinti)
            ' Opens the fiscal document with the client name cut to 100 characters and the ID cut
            ' to 12. Only positive return codes count as errors, and QUO_StatusErroRCMD decides
            ' whether the code is fatal.
            iret = DTPDfiscal.AbrirCF(0, Left(ReemP(clinti), abr), Left(ReemP(cii), 12), 0, "", "", False, "")
            If iret > 0 Then
                If QUO_StatusErroRCMD(iret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            noFiscal = DTPDfiscal.RetornoAbrirCF.iNumeroDocumento
            If diri <> Nothing Then
                iret = DTPDfiscal.LineaComentarioCF(Left(diri, abr))
                ' Addresses longer than 100 characters spill onto a second line of characters 101
                ' to 200. A 150-character address prints as 100 plus 50, and text past 200 is not
                ' printed.
                If diri.Length > abr Then iret = DTPDfiscal.LineaComentarioCF(Mid(diri, abr + 1, abr))
            End If
            Dim Lin1 As String = ""
            If tili <> Nothing Then Lin1 += "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then Lin1 += "Operador: " & OperadorDiariodeTurno
            If Lin1 <> "" Then iret = DTPDfiscal.LineaComentarioCF(Left(Lin1, abr))
            Dim Lin2 As String = ""
            ' The order label is cut to 19 characters and padded with two spaces, which leaves at
            ' most 81 characters for the seller text. That keeps Lin2 within the 100-character
            ' line.
            Lin2 = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then Lin2 += Left("Vend: " & vendedor, abr - 19)
            iret = DTPDfiscal.LineaComentarioCF(Left(Lin2, abr))

            If cartaAval <> Nothing Then iret = Dfiscal.LineaComentarioCF(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, ancho))

            If cpaciente <> Nothing Then iret = Dfiscal.LineaComentarioCF(Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, ancho))
            If ciipaciente <> Nothing Then iret = Dfiscal.LineaComentarioCF(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, ancho))
            ' The credit or cash line depends only on Cond_pago, and the credit line also shows
            ' FechaVence.
            If Cond_pago = True Then
                iret = DTPDfiscal.LineaComentarioCF(Left("VENTA A CREDITO, Vence: " & FechaVence, abr))
            Else
                iret = DTPDfiscal.LineaComentarioCF(Left("VENTA DE CONTADO", abr))
            End If
            iret = DTPDfiscal.LineaComentarioCF(Left(StrDup(abr, "="), abr))

            System.Threading.Thread.Sleep(1)
            If PFNerror Then
                QUO_CancelTR()
                Return False
            End If

            ' Column 5 holds the tax name, which is mapped to the printer's tax code 0 to 5. Any
            ' name that matches none of the tested entries falls to code 5.
            For filDgv = 0 To DgvTabla.Rows.Count - 1

                If DgvTabla.Item(5, filDgv).Value = DevTaxNameSTR(0) Then
                    ptaxSys = 0       'Exento
                ElseIf DgvTabla.Item(5, filDgv).Value = DevTaxNameSTR(1) Then
                    ptaxSys = 1        'G
                ElseIf DgvTabla.Item(5, filDgv).Value = DevTaxNameSTR(2) Then
                    ptaxSys = 2       'A
                ElseIf DgvTabla.Item(5, filDgv).Value = DevTaxNameSTR(3) Then
                    ptaxSys = 3       'B
                ElseIf DgvTabla.Item(5, filDgv).Value = DevTaxNameSTR(5) Then
                    ptaxSys = 4       'C
                Else
                    ptaxSys = 5       'D
                End If

                ' Column 16 is the per-item percentage. A non-numeric cell counts as 0, so no
                ' discount line is printed for it.
                If IsNumeric(DgvTabla.Item(16, filDgv).Value) Then prRecItem = DgvTabla.Item(16, filDgv).Value Else prRecItem = 0
                Dim Cantidad As Double = DgvTabla.Item(3, filDgv).Value 'Cantidad es Unitario
                Dim PrecioUnit As String = DgvTabla.Item(2, filDgv).Value
                Dim porcDescItem As Double = 0
                Dim cantidadReal As Double = DgvTabla.Item(0, filDgv).Value
                Dim decCant As Integer = DevFormatoUnidadINT(DgvTabla.Item(6, filDgv).Value)
                ' A row whose column 0 quantity is zero or negative is printed only as a comment,
                ' using the column 2 text.
                If cantidadReal <= 0 Then ''///solo para saber q clases sin facturaciones se pueden incluir en la factura2011
                    iret = DTPDfiscal.LineaComentarioCF(Left(ReemP(PrecioUnit), abr))  'Linea Comentario Normal
                Else
                    PrecioUnit = ReemP(PrecioUnit)
                    ' The driver takes amounts as integers with implied decimals, so separators
                    ' are stripped after formatting. A formatted value of 2.500 is sent as 2500,
                    ' and the decCant and decTot arguments tell the driver where the point goes.
                    Dim strCantidad As String = Replace(Replace(My_Formati(cantidadReal, decCant, 0), ",", ""), ".", "")
                    Dim PrUnit As String = Replace(Replace(My_Formati(Cantidad, decTot, 0), ",", ""), ".", "")
                    ' Column 2 supplies the description, column 1 the code, column 6 the unit
                    ' (first 3 characters) and column 3 the price.
                    iret = DTPDfiscal.ItemCF(0, Left(ReemP(PrecioUnit), abr), CStr(DgvTabla.Item(1, filDgv).Value), CLng(strCantidad), Left(DgvTabla.Item(6, filDgv).Value, 3), CLng(PrUnit), ptaxSys, decTot, decCant)
                    If iret > 0 Then
                        If QUO_StatusErroRCMD(iret) Then
                            QUO_CancelTR()
                            Return False
                        End If
                    End If
                End If

                If prRecItem > 0 Then
                    Dim prDesc As String
                    prDesc = Format(prRecItem, "0.00")
                    ' The per-unit discount is the column 3 price times the percentage, rounded to
                    ' decTot, then multiplied by the real quantity. For a price of 50, 10% and
                    ' quantity 3, that is 5 per unit and 15 in total, which formats as 15.00 and
                    ' is sent as 1500.
                    Dim montoDesc As Double = My_Formati(Cantidad * prDesc / 100, decTot, 0)
                    Dim difPRUnit As String = Replace(Replace(My_Formati(montoDesc * cantidadReal, decTot, 0), ",", ""), ".", "")

                    ' Type 2 sends the discount as a separate line with quantity 1 and the item's
                    ' tax code, so it reduces the same tax bucket.
                    iret = DTPDfiscal.ItemCF(2, Left(ReemP("***DESCUENTO X PRODUCTO***"), abr), CStr(DgvTabla.Item(1, filDgv).Value), 1, "", CLng(difPRUnit), ptaxSys, decTot, decCant)
                    If iret > 0 Then
                        If QUO_StatusErroRCMD(iret) Then
                            QUO_CancelTR()
                            Return False
                        End If
                    End If
                End If

                ' Lot lines are printed only when the Fis7 option is set and both column 18 and
                ' column 19 are filled. The leading @ is part of the text sent to the printer.
                If Fis7 And CStr(DgvTabla.Item(18, filDgv).Value) <> "" And CStr(DgvTabla.Item(19, filDgv).Value) <> "" Then
                    Dim Sp1 As String = "Lote # " & DgvTabla.Item(18, filDgv).Value & "-" & DgvTabla.Item(19, filDgv).Value
                    iret = DTPDfiscal.LineaComentarioCF("@" & Left(Sp1, abr))
                End If

                If Fis2 And DgvTabla.Item(7, filDgv).Value <> Nothing Then
                    iret = DTPDfiscal.LineaComentarioCF("@ Garantia: " & Left(DgvTabla.Item(7, filDgv).Value, abr))
                End If

                ' Column 10 holds serial numbers separated by #. Serials are skipped when
                ' PREPARAsERIAL is True.
                If Trim(DgvTabla.Item(10, filDgv).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim snn() As String = Split(DgvTabla.Item(10, filDgv).Value, "#")
                    ' The loop stops one short of the last element, so text after the final # is
                    ' ignored. For example, A1#B2# prints A1 and B2, and A1#B2 prints only A1.
                    For i As Integer = LBound(snn) To UBound(snn) - 1
                        iret = DTPDfiscal.LineaComentarioCF("@" & Left("S/N: " & snn(i), abr))
                        ' Pauses 20 ms between serial lines.
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
                If SIcodigobarra Then
                    ' Per-item barcodes need SIcodigobarra, Fis6 and a positive CodPartfis
                    ' together. An empty result from QUO_CodigoBarra prints nothing.
                    If Fis6 And CodPartfis > 0 Then 'con codigo barra
                        Dim sz As String
                        sz = PrepareCodeClic(DgvTabla.Item(1, filDgv).Value, DgvTabla.Item(0, filDgv).Value, PedNum, filDgv)
                        sz = QUO_CodigoBarra(sz, "Y")
                        If sz <> "" Then iret = DTPDfiscal.LineaComentarioCF(sz)
                    End If
                End If
            Next
            '************Subtotal------------------------------------------------------------

            If prdes > 0 Then
                Dim prDesc As String
                ' The percentage is formatted with two integer digits and two decimals and sent as
                ' text after comma removal, so 5 becomes 05.00. Type 0 applies it as a discount,
                ' and type 2 applies it as a surcharge.
                prDesc = Replace(Format(prdes, "00.00"), ",", "")
                iret = DTPDfiscal.ModificacionGlobalCF(0, "Descuento Gral", prDesc)
                If iret > 0 Then
                    If QUO_StatusErroRCMD(iret) Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If
            End If

            If prRec > 0 Then
                Dim prDesc As String = Replace(Format(prRec, "00.00"), ",", "")
                iret = DTPDfiscal.ModificacionGlobalCF(2, "Recargo Gral", prDesc)
                If iret > 0 Then
                    If QUO_StatusErroRCMD(iret) Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If
            End If
            ' The IGTF amount goes with the subtotal as an implied-decimal digit string, and 0 is
            ' sent when there is none.
            If NmontoIGTF > 0 Then
                Dim montoigtf As String = Replace(Replace(My_Formati(NmontoIGTF, decTot, 0), ",", ""), ".", "")
                iret = DTPDfiscal.SubtotalCF(1, montoigtf)
            Else
                iret = DTPDfiscal.SubtotalCF(1, 0)
            End If
            If iret > 0 Then
                If QUO_StatusErroRCMD(iret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            '******************************************Pie de Pagina****************************************************************


            If Fis5 Then
                If SIcodigobarra Then
                    Dim sz As String
                    ' The footer barcode is built from the order number and printed only when both
                    ' Fis5 and SIcodigobarra are set.
                    sz = QUO_CodigoBarra(PedNum, "y")
                    If sz <> "" Then iret = DTPDfiscal.LineaComentarioCF(sz)
                End If
            End If


            If mensajeNuevo.Length > 2 Then
                iret = DTPDfiscal.LineaComentarioCF(Left(mensajeNuevo, abr))
            End If
            ' The dynamic message gets the same two-line split as the address, up to 200
            ' characters.
            If FisMsgDynamic.Length > 2 Then
                iret = DTPDfiscal.LineaComentarioCF(Left(FisMsgDynamic.ToString, abr))
                If FisMsgDynamic.Length > abr Then iret = DTPDfiscal.LineaComentarioCF(Mid(FisMsgDynamic.ToString, abr + 1, abr))
            End If
            If Fis8 Then
                ' When Fis8 is set, an extra footer line is built from MontoApagar.
                iret = DTPDfiscal.LineaComentarioCF(ColetillaTasaCambioFiscal(MontoApagar, 0))
            End If

            ' Payments are printed after the subtotal and footer and before the close, with their
            ' result code checked like the other commands.
            iret = QUO_MediosdePagos(Det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, Cond_pago)
            If iret > 0 Then
                If QUO_StatusErroRCMD(iret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            ' On a close error the flag is set rather than returning at once, so the shared branch
            ' below decides the outcome.
            iret = DTPDfiscal.CerrarCF("")

            If iret > 0 Then
                If QUO_StatusErroRCMD(iret) Then
                    QUO_CancelTR()
                    PFNerror = True
                End If
            End If
            ' Success closes the port, while failure cancels any transaction still readable on the
            ' printer and returns False.
            If PFNerror = False Then
                QUO_CerrarPuerto()
                Return True
            Else
                If QUO_GetReadStatus() Then
                    QUO_CancelTR()
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception shows a message box, cancels the transaction and sets the shared flag,
            ' so later calls refuse to print until the flag is cleared.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            QUO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function


End Class
