' Prints two kinds of fiscal document through SendCmdToLast: a sale invoice and a credit note,
' both built from the same DataGridView of item rows and the same customer, discount and payment
' arguments. Each function first prepares the device and checks the class-level PFNerror flag. It
' then sends numbered header lines ("i" plus two digits), one item command per row with optional
' "@" text lines and a per-row "p-" discount, the "3" command, any document-wide discount or
' surcharge, trailer lines, and then either "109" for credit sales or the payment breakdown
' through BIO_MediosdePagos. A failed check calls BIO_CancelTR and returns False, while success
' closes the port with BIO_Closeport.
Imports System.Threading
Partial Public Class FiscalPrintres_Lannerel
    ''' <summary>
    ''' Prints an invoice from the rows of the DataGridView passed as Obji. The header, item and
    ''' trailer lines all follow the command formats used below. It returns True only when PFNerror
    ''' is still False at the end. Tot_Desc, Tot_Recargo, FechaEmite, nota1 and nota2 are accepted
    ''' but not read here.
    ''' </summary>
    Friend Function BIO_112Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean

        ' ContUnVe numbers the header lines sent before the items. Cm2 numbers the trailer lines
        ' sent after "3". Both start at 0 as Int16 defaults, so each sequence begins at "01".
        Dim ContUnVe, Cm2 As Int16
        Dim PrecioItemTEORE, PorDesc, Nvamax As Double
        Dim TrueX As Double
        Dim DGV As DataGridView = Obji
        Dim ReadStatus, Closingdayloop As Integer
        Dim End_impDoc, End_impDocItem, SHitem As Boolean
        Dim ImpuestoLetra As Char
        Dim Limit_Desc As Integer
        ' Item descriptions and "@" text lines are cut to 116 characters. Header and trailer lines
        ' are cut to Limit_Desc, which is set to 50 inside the Try.
        Dim Limit_x As Integer = 116
        Dim NomProd, Null1, PrecioItemSTR, TrueU As String
        Dim ComandosBrid As String = ""

        ' The device is prepared first. A True result from BIO_GetReadStatus at this point counts
        ' as an error, so the document is cancelled before any line is sent.
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then PFNerror = True
        BIO_Checkflagf21()
        Thread.Sleep(10)

        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        Try

            Limit_Desc = 50
            ' The customer block is printed only when both the name and the ID are given. The ID
            ' line is limited to 30 characters, prefixed by IDpais.
            If clinti <> Nothing And cii <> Nothing Then
                ContUnVe = ContUnVe + 1
                ' Only the ID and first name lines stop the document on failure. The results of
                ' the later header lines are stored but not checked.
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(IDpais.ToString + " " + cii, 30), Limit_Desc)
                If End_impDoc = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ContUnVe = ContUnVe + 1
                ' "CLIENTE: " takes 9 of the 50 characters, so at most 41 characters of the
                ' upper-cased name fit on this line.
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("CLIENTE: " + Microsoft.VisualBasic.Left(UCase(clinti), Limit_Desc - 9), Limit_Desc), Limit_Desc)
                If End_impDoc = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ' The rest of a long name goes on its own line. For example, a 60-character name
                ' prints characters 1–41 here and characters 42–60 on the next line.
                If clinti.Length > Limit_Desc - 9 Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Mid(UCase(clinti), Limit_Desc - 9 + 1, Limit_Desc), Limit_Desc)
                End If

                If diri <> Nothing Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(diri, Limit_Desc), Limit_Desc)
                    ' The address continues from character 51 only when it is longer than 50
                    ' characters.
                    If diri.Length() > Limit_Desc Then
                        ContUnVe = ContUnVe + 1
                        End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Mid(diri, Limit_Desc + 1, Limit_Desc), Limit_Desc)
                    End If
                End If

                ' The phone line is "Tlf: " plus the number, cut to 50 characters in total.
                If tili <> Nothing Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("Tlf: " + tili, Limit_Desc), Limit_Desc)
                End If

            End If

            Null1 = ""
            ' The order field is cut to 19 characters and followed by two spaces. The vendor text
            ' can then fill at most the remaining 31 characters, and it is added only when the
            ' vendor is longer than 2 characters.
            Null1 = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) + "  "
            If vendedor.Length > 2 Then
                Null1 += Microsoft.VisualBasic.Left("Vend: " + vendedor, Limit_Desc - 19)
            End If
            ContUnVe = ContUnVe + 1
            End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(Null1, Limit_Desc), Limit_Desc)
            Null1 = ""
            If CajasBul <> Nothing Then
                ' The packages field is cut to 15 characters plus one space. The transport text
                ' gets the remaining 34 characters.
                Null1 = Microsoft.VisualBasic.Left("Bultos: " + CajasBul, 15) + " "
            End If
            If Transporte <> "" Then
                Null1 += Microsoft.VisualBasic.Left("Transp: " + Transporte, Limit_Desc - 16)
            End If
            ' The line is sent only when at least one of the two fields was filled. With neither
            ' field, Null1 stays empty.
            If Null1.Length > 1 Then
                ContUnVe = ContUnVe + 1
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(Null1, Limit_Desc), Limit_Desc)
            End If

            ' The sale-condition line is added only while fewer than nine header lines have been
            ' used. Credit sales show "VENTA A CREDITO" with FechaVence, and other sales show
            ' "VENTA DE CONTADO".
            If ContUnVe < 9 Then
                ContUnVe = ContUnVe + 1
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(Null1, Limit_Desc), Limit_Desc)
                If Cond_pago = True Then
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " + FechaVence, Limit_Desc), Limit_Desc)
                Else
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("VENTA DE CONTADO", Limit_Desc), Limit_Desc)
                End If

            End If

            ' PFNerror is checked again after a short pause, so an error raised while the header
            ' was sent cancels the document before any item is printed.
            Thread.Sleep(50)
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            For k = 0 To DGV.Rows.Count - 1

                ' Column 5 holds the row's tax name, which is matched against DevTaxNameSTR to
                ' pick the leading command character. Indexes 3 and 4 share "#". Index 5 and any
                ' unmatched name share the character used for index 0.
                If DGV.Item(5, k).Value = DevTaxNameSTR(0) Then
                    ImpuestoLetra = " "c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(1) Then
                    ImpuestoLetra = "!"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(2) Then
                    ImpuestoLetra = CChar("""")
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(3) Then
                    ImpuestoLetra = "#"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(4) Then
                    ImpuestoLetra = "#"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(5) Then
                    ImpuestoLetra = " "c
                Else
                    ImpuestoLetra = " "c
                End If

                ' PorDesc is set for each row. When column 16 is not numeric, it is zero and no
                ' "p-" is sent for this row.
                If IsNumeric(DGV.Item(16, k).Value) Then PorDesc = DGV.Item(16, k).Value Else PorDesc = 0

                PrecioItemTEORE = DGV.Item(3, k).Value
                ' Price times quantity is used only to set TotalWorkBs when the item command
                ' fails.
                TrueX = CDbl(PrecioItemTEORE * CDbl(DGV.Item(0, k).Value))
                NomProd = DGV.Item(2, k).Value
                ' When Fis1 is set, the code from column 1 and a dash are put in front of the
                ' description taken from column 2.
                If Fis1 = True Then NomProd = DGV.Item(1, k).Value.ToString + "-" & DGV.Item(2, k).Value

                ' A row with a quantity of zero or less is printed only as a "@" text line with
                ' its name. No priced item is sent for it, but the row's discount and extra lines
                ' below still run.
                If CDbl(DGV.Item(0, k).Value) <= 0 Then
                    End_impDocItem = SendCmdToLast("@" & Microsoft.VisualBasic.Left(NomProd.ToString, Limit_x), Limit_Desc)
                Else

                    ' The price is formatted with IdBsFormat and then has both separators removed,
                    ' so the device receives only digits.
                    PrecioItemSTR = Format(CDbl(PrecioItemTEORE), IdBsFormat)
                    PrecioItemSTR = Replace(PrecioItemSTR, ",", "")
                    PrecioItemSTR = Replace(PrecioItemSTR, ".", "")
                    ' The quantity is padded as "00000.000" with separators removed, giving 8
                    ' digits. For example, 2 becomes "00002.000" and then "00002000".
                    TrueU = Replace(Format(CDbl(DGV.Item(0, k).Value), "00000.000"), ",", "")
                    TrueU = Replace(TrueU, ".", "")

                    ' The item command is made of the tax character, the price digits, the 8
                    ' quantity digits, and the description after ReemP, cut to 116 characters.
                    ComandosBrid = ImpuestoLetra & PrecioItemSTR & TrueU & Microsoft.VisualBasic.Left(ReemP(NomProd), Limit_x)
                    Dim IntentoItem As Integer = 0
                    End_impDocItem = SendCmdToLast(ComandosBrid, Limit_Desc)
                    ' End_impDocItem is set once before the loop and is not changed inside it. The
                    ' loop is therefore a fixed wait: one 20 ms pause after a successful send, or
                    ' 30 pauses (about 600 ms) before the failure branch below.
                    Do
                        Thread.Sleep(20)
                        IntentoItem = IntentoItem + 1
                    Loop Until End_impDocItem = True Or IntentoItem = 30

                    ' On item failure, the row total is stored in TotalWorkBs and the read status
                    ' is fetched before the transaction is cancelled.
                    If IntentoItem >= 30 And End_impDocItem = False Then
                        TotalWorkBs = TrueX
                        ReadStatus = BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' A row discount is sent right after its item. Unlike the "@" lines, a failed "p-"
                ' stops the whole document.
                If PorDesc > 0 Then
                    Nvamax = PorDesc
                    ' The percentage is formatted as "00.00" and both separators are removed. For
                    ' example, 5.5 gives "0550". Values of
                    ' 100 or more produce three integer digits.
                    Null1 = Format(Nvamax, "00.00")
                    Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                    SHitem = SendCmdToLast("p-" & Null1, Limit_Desc)
                    Thread.Sleep(150)
                    If SHitem = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' When Fis3 is set, characters 117–232 of a long description are printed as a
                ' continuation "@" line.
                If Fis3 And NomProd.Length > Limit_x Then
                    End_impDocItem = SendCmdToLast("@" & Mid(NomProd, Limit_x + 1, Limit_x), 50)
                End If

                ' When Fis7 is set and both column 18 and column 19 are non-empty, a "Lote # "
                ' line joins the two values with a dash.
                If Fis7 And CStr(DGV.Item(18, k).Value) <> "" And CStr(DGV.Item(19, k).Value) <> "" Then
                    NomProd = "Lote # " & DGV.Item(18, k).Value & "-" & DGV.Item(19, k).Value
                    End_impDocItem = SendCmdToLast("@" & Microsoft.VisualBasic.Left(NomProd, Limit_x), 50)
                End If

                ' When Fis2 is set, the warranty text from column 7 is printed after " Garantia:
                ' ".
                If Fis2 And DGV.Item(7, k).Value <> Nothing Then
                    End_impDocItem = SendCmdToLast("@" & " Garantia: " & Microsoft.VisualBasic.Left(DGV.Item(7, k).Value, Limit_x), Limit_Desc)
                End If

                ' Column 10 holds serial numbers separated by "#". The loop stops one segment
                ' before the end, so "A#B#" prints A and B, while "A#B" prints only A. This part
                ' is skipped when PREPARAsERIAL is True.
                If Trim(DGV.Item(10, k).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim nserial() As String = Split(DGV.Item(10, k).Value, "#")
                    For i = LBound(nserial) To UBound(nserial) - 1
                        End_impDocItem = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & nserial(i), Limit_x), Limit_Desc)
                        Thread.Sleep(150)
                    Next
                End If
            Next

            ' CuponDesc is split on "|", and fields 1 and 2 are printed. Fewer than three fields
            ' raise an exception, which the Catch turns into a cancelled document.
            If CuponDesc <> "" Then
                Dim NumCupon = Split(CuponDesc, "|")
                End_impDocItem = SendCmdToLast("@" & Mid("*** DCTO " & NumCupon(1) & " - " & NumCupon(2) & " ***", 1, Limit_x), 50)
            End If

            ' "3" is sent after all rows and before the document-wide discount, surcharge and
            ' payment. It uses the same fixed-wait pattern as the item send, here up to 50 pauses
            ' of 50 ms.
            End_impDocItem = SendCmdToLast("3", Limit_Desc)
            Closingdayloop = 0
            Do
                Thread.Sleep(50)
                Closingdayloop = Closingdayloop + 1
            Loop Until End_impDocItem = True Or Closingdayloop = 50

            If Closingdayloop = 50 And End_impDocItem = False Then
                BIO_CancelTR()
                Return False
            End If

            ' A barcode command is sent only when both Fis5 and SIcodigobarra are set, and only if
            ' BIO_CodigoBarra returns a non-empty string for this order.
            If Fis5 Then

                If SIcodigobarra = True Then
                    Dim RifECFCB = BIO_CodigoBarra(PedNum, "y")
                    If RifECFCB <> "" Then
                        End_impDoc = SendCmdToLast(RifECFCB, 50)
                    End If
                End If

            End If

            ' The document-wide discount uses the same digit format as the row discount. For
            ' example, 12.5 becomes "12.50" and then "p-1250".
            If prdes > 0 Then
                Null1 = "00.00"
                Nvamax = prdes
                Null1 = Format(Nvamax, "00.00")
                Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                SHitem = SendCmdToLast("p-" & Null1, Limit_Desc)
                Thread.Sleep(150)
                If SHitem = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' A surcharge is sent as "p+" with the same four-digit format, after any discount.
            If prRec > 0 Then
                Nvamax = prRec
                Null1 = Format(Nvamax, "00.00")
                Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                SHitem = SendCmdToLast("p+" & Null1, Limit_Desc)
                Thread.Sleep(150)
                If SHitem = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' Trailer lines restart their numbering with Cm2, so the first trailer line is "i01"
            ' whatever number the header reached.
            If mensajeNuevo.Length > 2 Then
                Cm2 = Cm2 + 1
                End_impDoc = SendCmdToLast("i" & Format(Cm2, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, Limit_Desc), Limit_Desc)
            End If

            ' FisMsgDynamic can take two trailer lines: characters 1–50, and then characters
            ' 51–100 when it is longer than 50.
            If FisMsgDynamic.Length > 2 Then
                Cm2 = Cm2 + 1
                End_impDoc = SendCmdToLast("i" & Format(Cm2, "00") & Microsoft.VisualBasic.Left(FisMsgDynamic.ToString(), Limit_Desc), Limit_Desc)
                If FisMsgDynamic.Length > Limit_Desc Then
                    Cm2 = Cm2 + 1
                    End_impDoc = SendCmdToLast("i" & Format(Cm2, "00") & Mid(FisMsgDynamic.ToString(), Limit_Desc + 1, Limit_Desc), Limit_Desc)
                End If
            End If

            ' When Fis8 is set, a line built by ColetillaTasaCambioFiscal from MontoApagar is
            ' added, cut to 50 characters.
            If Fis8 Then
                Cm2 = Cm2 + 1
                End_impDoc = SendCmdToLast("i" & Format(Cm2, "00") & Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), Limit_Desc), Limit_Desc)
            End If

            ' Credit sales send "109" instead of a payment breakdown. In this function, neither
            ' the "109" result nor the BIO_MediosdePagos result is checked, so the outcome rests
            ' on PFNerror.
            If Cond_pago = True Then
                End_impDoc = SendCmdToLast("109", Limit_Desc)
                Thread.Sleep(200)
            Else
                End_impDoc = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(200)
            End If

            ' On failure, BIO_CancelTR is called only if BIO_GetReadStatus reports True. In that
            ' case the port is not closed here.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If


        Catch ex As Exception

            ' Any exception shows an error message to the user, cancels the document, and sets
            ' PFNerror so the shared flag keeps the failure for later checks.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", 16, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Prints a credit note with the same argument list as the invoice, except that serialprt1
    ''' replaces CuponDesc. nota1 and nota2 name the affected invoice and its date. Unlike the
    ''' invoice, there are no order, vendor, package or sale-condition header lines, and no
    ''' FisMsgDynamic, exchange-rate or coupon lines.
    ''' </summary>
    Friend Function BIO_112LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        Dim ContUnVe, Cm2 As Int16
        Dim PrecioItemTEORE, PorDesc, Nvamax As Double
        Dim TrueX As Double
        Dim DGV As DataGridView = Obji
        Dim ReadStatus, Closingdayloop As Integer
        Dim End_impDoc, End_impDocItem, SHitem As Boolean
        Dim ImpuestoLetra As Char
        ' nextrt numbers the trailer lines here, because Cm2 is reused below as the per-item wait
        ' counter.
        Dim Limit_Desc, nextrt As Integer
        Dim Limit_x As Integer = 116
        Dim NomProd, Null1, PrecioItemSTR, TrueU, tfc As String
        Dim ComandosBrid As String = ""
        ' Every item command starts with "d", followed by a digit tax code in place of the
        ' invoice's symbol characters.
        tfc = "d"
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then PFNerror = True
        BIO_Checkflagf21()
        Thread.Sleep(10)

        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        Try

            Limit_Desc = 50
            If clinti <> Nothing And cii <> Nothing Then
                ContUnVe = ContUnVe + 1
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(IDpais.ToString + " " + cii, 30), Limit_Desc)
                If End_impDoc = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ContUnVe = ContUnVe + 1
                End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("CLIENTE: " + Microsoft.VisualBasic.Left(UCase(clinti), Limit_Desc - 9), Limit_Desc), Limit_Desc)
                If End_impDoc = False Then
                    BIO_CancelTR()
                    Return False
                End If

                If clinti.Length > Limit_Desc - 9 Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Mid(UCase(clinti), Limit_Desc - 9 + 1, Limit_Desc), Limit_Desc)
                End If

                If diri <> Nothing Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left(diri, Limit_Desc), Limit_Desc)
                    If diri.Length() > Limit_Desc Then
                        ContUnVe = ContUnVe + 1
                        End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Mid(diri, Limit_Desc + 1, Limit_Desc), Limit_Desc)
                    End If
                End If

                If tili <> Nothing Then
                    ContUnVe = ContUnVe + 1
                    End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("Tlf: " + tili, Limit_Desc), Limit_Desc)
                End If

            End If

            ContUnVe = ContUnVe + 1
            ' These two header lines reference the affected invoice (nota1 and nota2) and the
            ' printer serial. Neither result is checked.
            End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("Factura Afec: " + nota1 + " - Fecha " + nota2, Limit_Desc), Limit_Desc)

            ContUnVe = ContUnVe + 1
            End_impDoc = SendCmdToLast("i" & Format(ContUnVe, "00") & Microsoft.VisualBasic.Left("Impresora: " + serialprt1, Limit_Desc), Limit_Desc)

            Thread.Sleep(50)
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            For k = 0 To DGV.Rows.Count - 1

                ' The tax mapping mirrors the invoice: indexes 3 and 4 share "3", while index 5
                ' and any unmatched name share "0".
                If DGV.Item(5, k).Value = DevTaxNameSTR(0) Then
                    ImpuestoLetra = "0"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(1) Then
                    ImpuestoLetra = "1"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(2) Then
                    ImpuestoLetra = "2"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(3) Then
                    ImpuestoLetra = "3"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(4) Then
                    ImpuestoLetra = "3"c
                ElseIf DGV.Item(5, k).Value = DevTaxNameSTR(5) Then
                    ImpuestoLetra = "0"c
                Else
                    ImpuestoLetra = "0"c
                End If

                ' PorDesc is zero when column 16 is not numeric, so no discount is applied to
                ' this row.
                If IsNumeric(DGV.Item(16, k).Value) Then PorDesc = DGV.Item(16, k).Value Else PorDesc = 0

                PrecioItemTEORE = DGV.Item(3, k).Value
                TrueX = CDbl(PrecioItemTEORE * CDbl(DGV.Item(0, k).Value))
                NomProd = DGV.Item(2, k).Value
                If Fis1 = True Then NomProd = DGV.Item(1, k).Value.ToString + "-" & DGV.Item(2, k).Value

                ' A row with a quantity of zero or less sends nothing here, not even a text line,
                ' but its discount and extra lines below are still sent.
                If CDbl(DGV.Item(0, k).Value) <= 0 Then
                Else

                    PrecioItemSTR = Format(CDbl(PrecioItemTEORE), IdBsFormat)
                    PrecioItemSTR = Replace(PrecioItemSTR, ",", "")
                    PrecioItemSTR = Replace(PrecioItemSTR, ".", "")
                    TrueU = Replace(Format(CDbl(DGV.Item(0, k).Value), "00000.000"), ",", "")
                    TrueU = Replace(TrueU, ".", "")

                    ComandosBrid = tfc & ImpuestoLetra & PrecioItemSTR & TrueU & Microsoft.VisualBasic.Left(ReemP(NomProd), Limit_x)
                    ' Cm2 is reset for each row so every item gets a full 30-pause wait. As a
                    ' result, Cm2 no longer holds a line number after the loop.
                    Cm2 = 0
                    End_impDocItem = SendCmdToLast(ComandosBrid, Limit_Desc)
                    Do
                        Thread.Sleep(20)
                        Cm2 = Cm2 + 1
                    Loop Until End_impDocItem = True Or Cm2 = 30

                    If Cm2 >= 30 And End_impDocItem = False Then
                        TotalWorkBs = TrueX
                        ReadStatus = BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' The row discount goes out as "p-" with separators removed, after a 50 ms pause.
                ' A failure cancels the note.
                If PorDesc > 0 Then
                    Nvamax = PorDesc
                    Null1 = Format(Nvamax, "00.00")
                    Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                    SHitem = SendCmdToLast("p-" & Null1, Limit_Desc)
                    Thread.Sleep(50)
                    If SHitem = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                If Fis3 And NomProd.Length > Limit_x Then
                    End_impDocItem = SendCmdToLast("@" & Mid(NomProd, Limit_x + 1, Limit_x), 50)
                End If

                If Fis7 And CStr(DGV.Item(18, k).Value) <> "" And CStr(DGV.Item(19, k).Value) <> "" Then
                    NomProd = "Lote # " & DGV.Item(18, k).Value & "-" & DGV.Item(19, k).Value
                    End_impDocItem = SendCmdToLast("@" & Microsoft.VisualBasic.Left(NomProd, Limit_x), 50)
                End If

                If Fis2 And DGV.Item(7, k).Value <> Nothing Then
                    End_impDocItem = SendCmdToLast("@" & " Garantia: " & Microsoft.VisualBasic.Left(DGV.Item(7, k).Value, Limit_x), Limit_Desc)
                End If

                ' Serial numbers follow the same "#" rule as the invoice: the last segment after
                ' the final "#" is not printed.
                If Trim(DGV.Item(10, k).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim nserial() As String = Split(DGV.Item(10, k).Value, "#")
                    For i = LBound(nserial) To UBound(nserial) - 1
                        End_impDocItem = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & nserial(i), Limit_x), Limit_Desc)
                        Thread.Sleep(20)
                    Next
                End If

            Next

            ' "3" uses the same fixed wait as the invoice: up to 50 pauses of 50 ms before
            ' cancelling.
            End_impDocItem = SendCmdToLast("3", Limit_Desc)
            Closingdayloop = 0
            Do
                Thread.Sleep(50)
                Closingdayloop = Closingdayloop + 1
            Loop Until End_impDocItem = True Or Closingdayloop = 50

            If Closingdayloop = 50 And End_impDocItem = False Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then

                If SIcodigobarra = True Then
                    Dim RifECFCB = BIO_CodigoBarra(PedNum, "y")
                    If RifECFCB <> "" Then
                        End_impDoc = SendCmdToLast(RifECFCB, 50)
                    End If
                End If

            End If

            ' The document-wide discount and surcharge are the same as in the invoice: four digits
            ' with separators removed, and a failure cancels the note.
            If prdes > 0 Then
                Null1 = "00.00"
                Nvamax = prdes
                Null1 = Format(Nvamax, "00.00")
                Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                SHitem = SendCmdToLast("p-" & Null1, Limit_Desc)
                Thread.Sleep(150)
                If SHitem = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Nvamax = prRec
                Null1 = Format(Nvamax, "00.00")
                Null1 = Replace(Replace(Null1, ",", ""), ".", "")
                SHitem = SendCmdToLast("p+" & Null1, Limit_Desc)
                Thread.Sleep(150)
                If SHitem = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' nextrt starts at 0, so the trailer message is always sent as "i01".
            If mensajeNuevo.Length > 2 Then
                nextrt = nextrt + 1
                End_impDoc = SendCmdToLast("i" & Format(nextrt, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, Limit_Desc), Limit_Desc)
            End If

            ' Unlike the invoice, both the "109" send and the BIO_MediosdePagos result are checked
            ' here. "109" is checked after a 500 ms pause, and either failure cancels the note.
            If Cond_pago = True Then
                End_impDoc = SendCmdToLast("109", 50)
                Thread.Sleep(500)
                If End_impDoc = False Then
                    BIO_CancelTR()
                    Return False
                End If
            Else
                If BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0) = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' The final result is decided by PFNerror, so an error flagged by an earlier send
            ' still makes the note fail even after every step here reported success.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If


        Catch ex As Exception

            ' The exception path is the same as the invoice's: a message, a cancelled transaction,
            ' and PFNerror set to True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", 16, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False

        End Try

    End Function

End Class
