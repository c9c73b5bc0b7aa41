' Sends a sale invoice and a credit note to a fiscal printer as a series of text commands through
' SendCmdToLast, reading item rows from a DataGridView passed in as Object. Both functions follow
' the same order: open and check the printer, send numbered "i" header lines, send one item
' command per grid row with optional "@" text lines after it, send "3", apply document-level
' "p-"/"p+" percentages, add footer lines, then register payment. Shared class state (PFNerror,
' the Fis flags, DevTaxNameSTR, IdBsFormat) decides which lines print and whether to abort.
' Failure paths call BIO_CancelTR, and the success path calls BIO_Closeport.
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO.Ports

Partial Public Class FiscalPrintres_Lannerel
#Region "IMPRESORAS LANNEREL"
    ''' <summary>
    ''' Prints a sale invoice. Grid columns used: 0 quantity, 1 code text, 2 description, 3 unit
    ''' price, 5 tax name, 7 warranty, 10 serials, 16 item percentage, 18 and 19 lot parts. Returns
    ''' True only when PFNerror is still False after payment. An exception cancels the document and
    ''' returns False.
    ''' </summary>
    Friend Function BIO_350_Legal(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, Transporte As String, CajasBul As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, CuponDesc As String) As Boolean
        Dim x As String = ""

        Dim cantCorrecto As Boolean
        Dim Coment1, Coment2, NroCaja As String
        Dim cantidad, precio, PrTotalDiv As Double

        Dim GGrid1 As DataGridView = CType(Obji, DataGridView)
        Dim Simbtax As Char

        ' Item commands and "@" text lines are cut to 37 characters. Header and footer "i" lines
        ' use MaxCaract (56) instead.
        Dim ProductSTR As Integer = 37 'maximo caracteres en impresora
        ' The port is opened and the status read before anything prints. A True status raises
        ' PFNerror so the document is cancelled before any header is sent.
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then PFNerror = True

        BIO_Checkflagf21()
        Thread.Sleep(20)
        Dim LineComment As Short = 0, Lineasmsg As Short = 0, All As String

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim MaxCaract As Integer = 56

            ' Both name and ID must be present for the customer block. In Visual Basic, comparing
            ' a string with Nothing treats "" as Nothing, so empty values also skip it.
            If clinti <> Nothing And cii <> Nothing Then
                LineComment += 1
                ' Header commands are "i" plus a two-digit line number plus text. For example, the
                ' first line goes out as "i01" followed by the country ID, a space and the ID
                ' number, cut to 30 characters.
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(IDpais.ToString & " " & cii, 30), 50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If

                LineComment += 1
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("CLIENTE: " & Left(UCase(clinti), MaxCaract - 9), MaxCaract), 50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If

                ' The first customer line holds 47 characters after the 9-character "CLIENTE: "
                ' prefix, so Mid resumes at character 48 (Mid is 1-based). The remainder is sent
                ' only when the name is longer than 47 characters. For example, a 60-character
                ' name prints characters 1-47, then characters 48-60.
                If clinti.Length > MaxCaract - 9 Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Mid(UCase(clinti), MaxCaract - 9 + 1, MaxCaract), 50)
                End If


                ' The address is split across at most two lines of 56 characters each, so up to
                ' 112 characters print. Anything past that is dropped.
                If diri <> Nothing Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(diri, MaxCaract), 50)
                    If diri.Length > MaxCaract Then
                        LineComment += 1
                        cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Mid(diri, MaxCaract + 1, MaxCaract), 50)
                    End If
                End If

                If tili <> Nothing Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("Tlf: " & tili, MaxCaract), 50)
                End If
            End If
            Dim alli As String = ""
            ' The order part is cut to 19 characters and padded with two spaces. For example,
            ' order 1234 gives "Pedido: 1234  ". The seller is added only when the name is longer
            ' than 2 characters, limited to 56 − 19 = 37 characters.
            alli = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then alli &= Left("Vend: " & vendedor, MaxCaract - 19)

            LineComment += 1
            cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(alli, MaxCaract), 50)

            alli = ""
            ' Packages take at most 15 characters plus a space, which leaves 56 − 16 = 40 for
            ' transport. When both are empty, alli stays "" and the line is skipped.
            If CajasBul <> Nothing Then alli = Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then alli &= Left("Transp: " & Transporte, MaxCaract - 16)
            If alli.Length > 1 Then
                LineComment += 1
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(alli, MaxCaract), 50)
            End If
            ' The sale condition line is sent only while fewer than 9 header lines have been used,
            ' so long customer blocks can push it out.
            If LineComment < 9 Then

                LineComment += 1
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(alli, MaxCaract), 50)
                If Cond_pago Then
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, MaxCaract), 50)
                Else
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("VENTA DE CONTADO", MaxCaract), 50)
                End If
            End If
            Thread.Sleep(50)
            ' PFNerror is checked again before items, because header sends above do not cancel on
            ' their own failure except for the first two customer lines.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            Dim Rowsi As Integer
            For Rowsi = 0 To GGrid1.Rows.Count - 1 Step 1
                ' The tax name in column 5 is matched against DevTaxNameSTR to choose the leading
                ' character of the item command. Indexes 3, 4 and 5 share "#", and an unmatched
                ' name falls back to a space.
                If GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(0) Then
                    Simbtax = " "
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(1) Then
                    Simbtax = "!"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(2) Then
                    Simbtax = """"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(3) Then
                    Simbtax = "#"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(4) Then
                    Simbtax = "#"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(5) Then
                    Simbtax = "#"
                Else
                    Simbtax = " "
                End If
                Dim MontPer2 As Double = 0
                ' A non-numeric or empty column 16 leaves the item percentage at 0, so no per-item
                ' "p-" command is sent.
                If IsNumeric(GGrid1.Item(16, Rowsi).Value) Then
                    MontPer2 = GGrid1.Item(16, Rowsi).Value
                Else

                End If

                precio = CDbl(GGrid1.Item(3, Rowsi).Value)
                ' The line total (price × quantity) is used only to set TotalWorkBs when an item
                ' send fails.
                cantidad = CDbl(precio * CDbl(GGrid1.Item(0, Rowsi).Value))
                Dim UNIProducto As String = CStr(GGrid1.Item(2, Rowsi).Value)
                ' Under Fis1 the description is prefixed with column 1 and a hyphen, which makes
                ' it longer and more likely to need the Fis3 continuation line.
                If Fis1 Then UNIProducto = GGrid1.Item(1, Rowsi).Value.ToString & "-" & GGrid1.Item(2, Rowsi).Value
                ' A row with zero or negative quantity is printed as a plain "@" text line, not as
                ' a sold item.
                If CDbl(GGrid1.Item(0, Rowsi).Value) <= 0 Then
                    cantCorrecto = SendCmdToLast("@" & Left(UNIProducto, ProductSTR), 50)
                Else

                    Dim PP1 As String = Format(precio, IdBsFormat).Replace(",", "").Replace(".", "")
                    ' The quantity is formatted with three decimals and its separator removed. For
                    ' example, 2.5 becomes "00002.500", which becomes "00002500".
                    Dim CC1 As String = Format(CDbl(GGrid1.Item(0, Rowsi).Value), "00000.000").Replace(",", "").Replace(".", "")
                    ' The item command is the tax character, the price digits, the quantity
                    ' digits, then the description passed through ReemP and cut to 37 characters.
                    x = Simbtax & PP1 & CC1 + Left(ReemP(UNIProducto), ProductSTR)
                    Dim RtManySend As Integer = 0
                    cantCorrecto = SendCmdToLast(x, 50)
                    ' When the send has failed, this loop waits 30 × 20 ms (about 600 ms). It then
                    ' records the line total, reads the status and cancels the whole document.
                    Do
                        Thread.Sleep(20)
                        RtManySend += 1
                    Loop Until cantCorrecto Or RtManySend = 30
                    If RtManySend >= 30 And cantCorrecto = False Then
                        TotalWorkBs = cantidad
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' This percentage applies to the item just sent, so it must follow that item line.
                ' For example, 5 is formatted "05.00", and either separator is stripped.
                If MontPer2 > 0 Then
                    Dim MontoPer As String = Format(MontPer2, "00.00")
                    cantCorrecto = SendCmdToLast("p-" & MontoPer.Replace(",", "").Replace(".", ""), 50)
                    Thread.Sleep(50)
                    If Not cantCorrecto Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                ' Under Fis3, description characters 38 to 74 print on an extra "@" line. For
                ' example, a 50-character description continues with characters 38–50, and
                ' anything past character 74 is not printed.
                If Fis3 And UNIProducto.Length > ProductSTR Then
                    cantCorrecto = SendCmdToLast("@" & Mid(UNIProducto, ProductSTR + 1, ProductSTR), 50)
                End If


                ' The lot line needs both columns 18 and 19 to be non-empty. They are joined as
                ' "Lote # part18-part19" and cut to 37 characters.
                If Fis7 And CStr(GGrid1.Item(18, Rowsi).Value) <> "" And CStr(GGrid1.Item(19, Rowsi).Value) <> "" Then
                    Dim Lotei As String = "Lote # " & GGrid1.Item(18, Rowsi).Value & "-" & GGrid1.Item(19, Rowsi).Value
                    cantCorrecto = SendCmdToLast("@" & Left(Lotei, ProductSTR), 50)
                End If

                ' The warranty text is cut to 37 characters after the "@ Garantia: " prefix, so
                ' this line can be longer than ProductSTR.
                If Fis2 And GGrid1.Item(7, Rowsi).Value <> Nothing Then
                    cantCorrecto = SendCmdToLast("@ Garantia: " & Left(GGrid1.Item(7, Rowsi).Value, ProductSTR), 50)
                End If

                If Trim(GGrid1.Item(10, Rowsi).Value) <> Nothing And PREPARAsERIAL = False Then
                    ' Serials are split on "#", and the loop stops one piece short of the last.
                    ' For example, "A1#B2#" splits into "A1", "B2" and "", and only "A1" and "B2"
                    ' are sent. Nothing is sent when PREPARAsERIAL is True.
                    Dim sNroSerial As String() = Split(GGrid1.Item(10, Rowsi).Value, "#")
                    Dim K As Integer
                    For K = LBound(sNroSerial) To UBound(sNroSerial) - 1 Step 1
                        cantCorrecto = SendCmdToLast("@" & Left("S/N: " & sNroSerial(K), ProductSTR), 50)
                        Thread.Sleep(20)
                    Next
                End If
                ' A per-item barcode needs SIcodigobarra, Fis6 and a positive CodPartfis. An empty
                ' result from BIO_CodigoBarra sends nothing.
                If SIcodigobarra Then
                    If Fis6 And CodPartfis > 0 Then
                        Dim CodeBar As String = BIO_CodigoBarra(PrepareCodeClic(GGrid1.Item(1, Rowsi).Value, GGrid1.Item(0, Rowsi).Value, PedNum, Rowsi), "Y")
                        If CodeBar <> "" Then cantCorrecto = SendCmdToLast(CodeBar, 50)
                    End If
                End If

            Next
            If CuponDesc <> "" Then
                ' The coupon text must hold at least three "|"-separated fields, and fields 1 and
                ' 2 are printed. With fewer fields, indexing throws and the Catch block cancels
                ' the document.
                Dim DATADESC() As String = Split(CuponDesc, "|")
                cantCorrecto = SendCmdToLast("@" & Left("*** DCTO " & DATADESC(1) & " - " & DATADESC(2) & " ***", ProductSTR), 50)

            End If
            ' Items and the coupon line must all be sent before this step. The document discount,
            ' surcharge, footer lines and payment follow it.
            cantCorrecto = SendCmdToLast("3", 50) 'cerrar
            Thread.Sleep(10)
            If Not cantCorrecto Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra Then
                    ' This order barcode uses lowercase "y", while the per-item barcode above uses
                    ' uppercase "Y".
                    Dim CodeBar As String = BIO_CodigoBarra(CStr(PedNum), "y")

                    If CodeBar <> "" Then cantCorrecto = SendCmdToLast(CodeBar, 50)

                End If
            End If
            ' The percentage is formatted with two decimals and the separator removed. For
            ' example, 10 becomes "10.00", which is sent as "p-1000", and 5 becomes "05.00", sent
            ' as "p-0500".
            If prdes > 0 Then
                Dim MontoDes As String = Format(prdes, "00.00")
                cantCorrecto = SendCmdToLast("p-" & MontoDes.Replace(",", "").Replace(".", ""), 50)
                Thread.Sleep(50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' The surcharge uses the same encoding with "p+". For example, 2.5 becomes "02.50",
            ' sent as "p+0250".
            If prRec > 0 Then '--Recargo:
                Dim MontoRec As String = Format(prRec, "00.00")
                cantCorrecto = SendCmdToLast("p+" & MontoRec.Replace(",", "").Replace(".", ""), 50)
                Thread.Sleep(50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' Footer lines use their own counter, Lineasmsg, which starts at 1 and is separate
            ' from the header numbering. A message of 2 characters or fewer is skipped.
            If mensajeNuevo.Length > 2 Then
                Lineasmsg += 1

                cantCorrecto = SendCmdToLast("i" & Format(Lineasmsg, "00") & Left(mensajeNuevo, MaxCaract), 50)
            End If
            ' The dynamic message may take two lines, covering characters 1–56 and then 57–112.
            If FisMsgDynamic.Length > 2 Then
                Lineasmsg += 1

                cantCorrecto = SendCmdToLast("i" & Format(Lineasmsg, "00") & Left(FisMsgDynamic.ToString, MaxCaract), 50)

                If FisMsgDynamic.Length > MaxCaract Then
                    Lineasmsg += 1
                    cantCorrecto = SendCmdToLast("i" & Format(Lineasmsg, "00") & Mid(FisMsgDynamic.ToString, MaxCaract + 1, MaxCaract), 50)
                End If
            End If

            ' Under Fis8, a line built from the amount due by ColetillaTasaCambioFiscal is added
            ' after the other footer lines.
            If Fis8 Then
                Lineasmsg += 1

                cantCorrecto = SendCmdToLast("i" & Format(Lineasmsg, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), MaxCaract), 50)
            End If

            ' A credit sale sends "109". A cash sale passes the payment details and amount due to
            ' BIO_MediosdePagos. Either way, the outcome here is decided by PFNerror below.
            If Cond_pago Then
                cantCorrecto = SendCmdToLast("109", 50)
                Thread.Sleep(50)
            Else
                cantCorrecto = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If


            ' With no error recorded, the port is closed and True returned. Otherwise the document
            ' is cancelled only if the status read reports a problem.
            If Not PFNerror Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If
        Catch ex As Exception
            ' Any exception shows a message, cancels the printer document and sets PFNerror so
            ' later checks also see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Prints a credit note against an earlier invoice. It reads the same grid columns as
    ''' BIO_350_Legal except 18 and 19. nota1 and nota2 give the affected invoice and its date, and
    ''' serialprt1 gives the printer text printed in the header.
    ''' </summary>
    Friend Function BIO_350_LegNotaCr(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, Transporte As String, CajasBul As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String) As Boolean
        ' Every item command of the credit note starts with "d", and the tax code follows as a
        ' digit.
        Dim x As String = "d"
        Dim LineComment As Short = 0, Lineasmsg As Short = 0, All As String
        Dim cantCorrecto As Boolean
        Dim Coment1, Coment2, NroCaja As String
        Dim cantidad, precio, PrTotalDiv As Double

        Dim GGrid1 As DataGridView = CType(Obji, DataGridView)
        Dim Simbtax As Char

        Dim ProductSTR As Integer = 37 'maximo caracteres en impresora
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then PFNerror = True

        BIO_Checkflagf21()
        Thread.Sleep(20)
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim MaxCaract As Integer = 56

            ' The customer block matches the invoice: ID, name wrapped after 47 characters,
            ' address in up to two 56-character lines, then phone.
            If clinti <> Nothing And cii <> Nothing Then
                LineComment += 1
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(IDpais.ToString & " " & cii, 30), 50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If

                LineComment += 1
                cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("CLIENTE: " & Left(UCase(clinti), MaxCaract - 9), MaxCaract), 50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If

                If clinti.Length > MaxCaract - 9 Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Mid(UCase(clinti), MaxCaract - 9 + 1, MaxCaract), 50)
                End If


                If diri <> Nothing Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left(diri, MaxCaract), 50)
                    If diri.Length > MaxCaract Then
                        LineComment += 1
                        cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Mid(diri, MaxCaract + 1, MaxCaract), 50)
                    End If
                End If

                If tili <> Nothing Then
                    LineComment += 1
                    cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("Tlf: " & tili, MaxCaract), 50)
                End If
            End If


            ' These two lines always print and tie the note to its source document: "Factura
            ' Afec:" with nota1 and nota2, then the printer text.
            LineComment += 1
            cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("Factura Afec: " & nota1 & " - Fecha " & nota2, MaxCaract), 50)
            LineComment += 1
            cantCorrecto = SendCmdToLast("i" & Format(LineComment, "00") & Left("Impresora: " & serialprt1, MaxCaract), 50)
            Thread.Sleep(50)
            ' As in the invoice, header sends are not checked one by one here, except the first
            ' two customer lines, so PFNerror is the gate before items.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            Dim Rowsi As Integer
            For Rowsi = 0 To GGrid1.Rows.Count - 1 Step 1
                ' Indexes 3, 4 and 5 share "3". An unmatched name falls through to "0".
                If GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(0) Then
                    Simbtax = "0"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(1) Then
                    Simbtax = "1"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(2) Then
                    Simbtax = "2"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(3) Then
                    Simbtax = "3"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(4) Then
                    Simbtax = "3"
                ElseIf GGrid1.Item(5, Rowsi).Value = DevTaxNameSTR(5) Then
                    Simbtax = "3"
                Else
                    Simbtax = "0"
                End If

                Dim MontPer2 As Double = 0
                If IsNumeric(GGrid1.Item(16, Rowsi).Value) Then
                    MontPer2 = GGrid1.Item(16, Rowsi).Value
                Else

                End If

                precio = CDbl(GGrid1.Item(3, Rowsi).Value)
                cantidad = CDbl(precio * CDbl(GGrid1.Item(0, Rowsi).Value))
                Dim UNIProducto As String = CStr(GGrid1.Item(2, Rowsi).Value)
                If Fis1 Then UNIProducto = GGrid1.Item(1, Rowsi).Value.ToString & "-" & GGrid1.Item(2, Rowsi).Value
                ' Rows with zero or negative quantity are skipped entirely in the credit note,
                ' with no "@" line as in the invoice.
                If CDbl(GGrid1.Item(0, Rowsi).Value) <= 0 Then
                Else

                    Dim PP1 As String = Format(precio, IdBsFormat).Replace(",", "").Replace(".", "")
                    Dim CC1 As String = Format(CDbl(GGrid1.Item(0, Rowsi).Value), "00000.000").Replace(",", "").Replace(".", "")
                    ' For example, tax index 1 and quantity 2.5 give "d1", then the price digits,
                    ' then "00002500", then the description cut to 37 characters.
                    x = "d" & Simbtax & PP1 & CC1 + Left(ReemP(UNIProducto), ProductSTR)
                    Dim RtManySend As Integer = 0
                    cantCorrecto = SendCmdToLast(x, 50)
                    Do
                        Thread.Sleep(20)
                        RtManySend += 1
                    Loop Until cantCorrecto Or RtManySend = 30
                    If RtManySend >= 30 And cantCorrecto = False Then
                        TotalWorkBs = cantidad
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                ' The per-item percentage follows the item line it applies to, encoded as in the
                ' invoice: "p-" plus two decimals with the separator removed.
                If MontPer2 > 0 Then
                    Dim MontoPer As String = Format(MontPer2, "00.00")
                    cantCorrecto = SendCmdToLast("p-" & MontoPer.Replace(",", "").Replace(".", ""), 50)
                    Thread.Sleep(50)
                    If Not cantCorrecto Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                ' As in the invoice, characters 38 to 74 of a long description continue on an "@"
                ' line.
                If Fis3 And UNIProducto.Length > ProductSTR Then cantCorrecto = SendCmdToLast("@" & Mid(UNIProducto, ProductSTR + 1, ProductSTR), 50)


                If Fis7 And CStr(GGrid1.Item(18, Rowsi).Value) <> "" And CStr(GGrid1.Item(19, Rowsi).Value) <> "" Then
                    Dim Lotei As String = "Lote # " & GGrid1.Item(18, Rowsi).Value & "-" & GGrid1.Item(19, Rowsi).Value
                    cantCorrecto = SendCmdToLast("@" & Left(Lotei, ProductSTR), 50)
                End If

                If Fis2 And GGrid1.Item(7, Rowsi).Value <> Nothing Then
                    cantCorrecto = SendCmdToLast("@ Garantia: " & Left(GGrid1.Item(7, Rowsi).Value, ProductSTR), 50)
                End If

                ' Serial handling matches the invoice: the piece after the last "#" is not
                ' printed.
                If Trim(GGrid1.Item(10, Rowsi).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim sNroSerial As String() = Split(GGrid1.Item(10, Rowsi).Value, "#")
                    Dim K As Integer
                    For K = LBound(sNroSerial) To UBound(sNroSerial) - 1 Step 1
                        cantCorrecto = SendCmdToLast("@" & Left("S/N: " & sNroSerial(K), ProductSTR), 50)
                        Thread.Sleep(20)
                    Next
                End If

            Next
            ' Unlike the invoice, the credit note has no coupon line and no per-item barcodes
            ' before this step.
            cantCorrecto = SendCmdToLast("3", 50) 'cerrar
            Thread.Sleep(50)
            If Not cantCorrecto Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra Then
                    Dim CodeBar As String = BIO_CodigoBarra(CStr(PedNum), "y")

                    If CodeBar <> "" Then cantCorrecto = SendCmdToLast(CodeBar, 50)

                End If
            End If
            If prdes > 0 Then
                Dim MontoDes As String = Format(prdes, "00.00")
                cantCorrecto = SendCmdToLast("p-" & MontoDes.Replace(",", "").Replace(".", ""), 50)
                Thread.Sleep(50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then '--Recargo:
                Dim MontoRec As String = Format(prRec, "00.00")
                cantCorrecto = SendCmdToLast("p+" & MontoRec.Replace(",", "").Replace(".", ""), 50)
                Thread.Sleep(50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' The credit note footer has only the free message. It has no dynamic message and no
            ' exchange-rate line.
            If mensajeNuevo.Length > 2 Then
                Lineasmsg += 1

                cantCorrecto = SendCmdToLast("i" & Format(Lineasmsg, "00") & Left(mensajeNuevo, MaxCaract), 50)
            End If

            ' Unlike the invoice, a failed "109" here cancels the document at once.
            If Cond_pago Then
                cantCorrecto = SendCmdToLast("109", 50)
                Thread.Sleep(50)
                If Not cantCorrecto Then
                    BIO_CancelTR()
                    Return False
                End If
            Else
                ' The payment result is checked here, and a False return cancels the note before
                ' the final PFNerror check.
                Dim BP As Boolean = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)


                If Not BP Then
                    BIO_CancelTR()
                    Return False
                End If
            End If


            ' Success needs PFNerror to be False. The port is closed only on this path.
            If Not PFNerror Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If
        Catch ex As Exception
            ' An exception is handled as in the invoice: a message box, cancel, PFNerror set, and
            ' False returned.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region
End Class
