' Prints a fiscal document line by line by sending command strings through SendCmdToLast:
' Oki_Legal prints a sale and Oki_LegNotaCr prints a credit note. Both run the same sequence. They
' open with BIO_Iniciopts and a status check, then send numbered "iNN" header lines, then one
' command per DataGridView row. After the rows come "3", the global "p-"/"p+" adjustments,
' numbered trailer lines and the payment step. PFNerror is read before, during and after this
' sequence. SItamPapel and the Fis flags choose the layout and the optional lines. Any failed step
' calls BIO_CancelTR and returns False, and success calls BIO_Closeport.
Imports System.IO.File
Imports System.Web.Script.Serialization
Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Returns True only when the payment step is reached and PFNerror is still False. Each early
    ''' exit returns False after BIO_CancelTR.
    ''' </summary>
    Friend Function Oki_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
                              ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                              ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                              ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                              ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String,
                              ByVal CuponDesc As String) As Boolean

        ' Both counters start at 0 and are formatted "00", so the first header line is "i01".
        ' Trailer lines use their own counter, so their numbering also starts at "i01".
        Dim iServ As Short
        Dim iCopy As Short

        ' This assignment sits outside the Try, so an Obji that is not a DataGridView throws to
        ' the caller instead of reaching the Catch.
        Dim Registros As DataGridView = Obji
        BIO_Iniciopts()

        ' PFNerror is set here but never cleared in this function, so any True value present at
        ' the check below aborts the print.
        If BIO_GetReadStatus() = True Then PFNerror = True

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)

        If PFNerror = True Then BIO_CancelTR() : Return False

        Try

            Dim cep As Double
            Dim z As Double
            Dim p As Boolean

            ' tt is the header line width of 40 characters. The item description width ll is set
            ' to 39 further down.
            Dim tt As Integer = 40

            Dim cpago As String = "CONTADO"
            ' "CREDITO, Vence: " is 16 characters, so at most 23 characters of FechaVence survive
            ' the 39-character cut.
            If Cond_pago = True Then
                cpago = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, 39)

            End If

            Dim ll2 As String = ""
            Dim ll As Integer


            Dim Str_Recargo As String

            Dim lddir As String

            ' SItamPapel 0 uses the large-paper layout, where the client name and the address may
            ' wrap onto a second line and the order and payment terms take separate lines. Any
            ' other value uses the compact layout.
            If SItamPapel = 0 Then
                'SI TIENE IMPRESORA PAPEL GRANDE
                If clinti <> vbNullString And cii <> vbNullString Then
                    iServ += 1
                    ' The ID line is capped at 30 characters. Only the first two header lines
                    ' cancel the document when they fail.
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii, 30), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    iServ += 1
                    ' "CLIENTE: " takes 9 characters, so the name is cut to 31 and the line totals
                    ' at most 40.
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("CLIENTE: " & Microsoft.VisualBasic.Left(UCase(clinti), tt - 9), tt), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    ' Example: a 45-character name prints characters 1–31 above and characters
                    ' 32–45 here, because Mid starts at tt-9+1 = 32.
                    If clinti.Length > tt - 9 Then
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Mid(UCase(clinti), tt - 9 + 1, tt), 50)
                    End If

                    If diri <> vbNullString Then
                        ' The address and tili are joined by a space. Anything past 40 characters
                        ' goes to one extra line of up to 40 more.
                        lddir = diri & " " & tili
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(lddir, tt), 50)
                        If lddir.Length > tt And SItamPapel = 0 Then
                            iServ += 1
                            p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Mid(lddir, tt + 1, tt), 50)
                        End If
                    End If

                End If

                ' "Pedido: " is 8 characters, so the Left 19 leaves room for 11 characters of the
                ' order number before the trailing space.
                ll2 = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & " "

                ' The vendor is added only when the name is longer than 2 characters, capped at 18
                ' characters with its label.
                If vendedor.Length > 2 Then ll2 = ll2 & Microsoft.VisualBasic.Left("Vend: " & vendedor, 18)

                iServ += 1
                p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(ll2, tt), 50)
                iServ += 1
                p = SendCmdToLast("i" & Format(iServ, "00") & cpago, 50)

            Else

                'SI TIENE IMPRESORA PAPEL MEDIANO

                If clinti <> vbNullString And cii <> vbNullString Then
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii, 30), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("CLIENTE: " & Microsoft.VisualBasic.Left(UCase(clinti), tt - 9), tt), 50)
                    If p = False Then BIO_CancelTR() : Return False

                    If diri <> vbNullString Then
                        lddir = diri & " " & tili
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(lddir, tt), 50)
                    End If

                End If

                ' In the compact layout, the order, payment terms and vendor share one line cut to
                ' 40. A long credit text can therefore push the vendor off the line.
                ll2 = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & " " & cpago & " "
                If vendedor.Length > 2 Then ll2 = ll2 & Microsoft.VisualBasic.Left("Vend: " & vendedor, 18)
                iServ += 1
                p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(ll2, tt), 50)
            End If

            System.Threading.Thread.Sleep(10)
            ' PFNerror is checked again here, after the header and before any items are sent.
            If PFNerror = True Then BIO_CancelTR() : Return False


            ll = 39

            Dim iIVa As Char

            ' Each row is read by column index: 0 quantity, 1 code, 2 description, 3 price, 5 tax
            ' name, 7 warranty, 10 serials, 16 item discount, 18 and 19 lot.
            For fila As Integer = 0 To Registros.Rows.Count - 1

                ' The first character of the item command is chosen by matching the tax name
                ' against DevTaxNameSTR entries 1 to 3. Entries 0, 4 and 5, and any name that
                ' matches none, all give a space.
                If Registros.Item(5, fila).Value = DevTaxNameSTR(0) Then
                    iIVa = " "
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(1) Then
                    iIVa = "!"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(2) Then
                    iIVa = """"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(3) Then
                    iIVa = "#"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(4) Then
                    iIVa = " "
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(5) Then
                    iIVa = " "
                Else
                    iIVa = " "

                End If

                ' cep starts at zero for each row and is assigned only when column 16 is numeric.
                cep = 0
                If IsNumeric(Registros.Item(16, fila).Value) = True Then cep = Registros.Item(16, fila).Value
                'Descuento por item, cep

                Dim diferenciar As Double
                diferenciar = Registros(3, fila).Value

                ' bobolin is the row total, price times quantity. It is only stored, in
                ' TotalWorkBs, when the item send times out.
                Dim bobolin As Double = diferenciar * CDbl(Registros(0, fila).Value)

                Dim loque As String = Registros.Item(2, fila).Value
                ' With Fis1, the description is prefixed with the code and a hyphen, which makes
                ' it more likely to exceed 39 characters.
                If Fis1 = True Then loque = Registros.Item(1, fila).Value.ToString & "-" & Registros.Item(2, fila).Value
                ' A row with zero or negative quantity is printed only as an "@" text line. Its
                ' discount, lot, warranty and serial lines are still sent afterwards.
                If CDbl(Registros(0, fila).Value) <= 0 Then
                    p = SendCmdToLast("@" & Microsoft.VisualBasic.Left(loque, ll), 50)

                Else
                    ' Both separators are stripped so that the printer receives bare digits with
                    ' implied decimals.
                    Dim strNew As String = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Format(diferenciar, IdBsFormat), ",", ""), ".", "")

                    Dim strCant As String = "00"
                    ' Example: a quantity of 2.5 formats as "00002.500" and is sent as "00002500",
                    ' always 8 digits.
                    strCant = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Format(CDbl(Registros(0, fila).Value), "00000.000"), ",", ""), ".", "")

                    ' The item command is the tax character, then the price digits, then the
                    ' quantity digits, then the description passed through ReemP and cut to 39
                    ' characters.
                    p = SendCmdToLast(iIVa & strNew & strCant & Microsoft.VisualBasic.Left(ReemP(loque), ll), 50)

                    Dim bt As Integer = 0

                    ' p is not reassigned inside the loop. The loop therefore exits after one pass
                    ' when the send succeeded and otherwise runs all 30 passes, about 600 ms.
                    Do
                        System.Threading.Thread.Sleep(20)
                        bt = bt + 1
                    Loop Until p = True Or bt = 30


                    ' On timeout, the row total is kept in TotalWorkBs and the status is read
                    ' before the document is cancelled.
                    If bt >= 30 And p = False Then

                        TotalWorkBs = bobolin
                        BIO_GetReadStatus()

                        BIO_CancelTR()
                        Return False


                    End If

                End If
                ' The item discount is sent right after the row's item or text line, and a failure
                ' here cancels the document.
                If cep > 0 Then
                    ' Both separators are removed, so 5 becomes "05,00" or "05.00" and then
                    ' "0500".
                    Str_Recargo = Format(cep, "00.00")
                    p = SendCmdToLast("p-" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Str_Recargo, ",", ""), ".", ""), 50)
                    System.Threading.Thread.Sleep(50)
                    If p = False Then BIO_CancelTR() : Return False
                End If
                ' With Fis3, characters 40–78 of a long description go on a following text line.
                If Fis3 = True And loque.Length > ll Then
                    p = SendCmdToLast("@" & Microsoft.VisualBasic.Mid(loque, ll + 1, ll), 50)
                End If

                ' With Fis7, the lot line is printed only when both lot columns are non-empty.
                If Fis7 = True And CStr(Registros.Item(18, fila).Value) <> "" And CStr(Registros.Item(19, fila).Value) <> "" Then
                    Dim lolo As String = "Lote # " & Registros.Item(18, fila).Value & "-" & Registros.Item(19, fila).Value
                    p = SendCmdToLast("@" & Microsoft.VisualBasic.Left(lolo, ll), 50)
                End If

                If Fis2 = True And Registros.Item(7, fila).Value <> Nothing Then
                    p = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(Registros.Item(7, fila).Value, ll), 50)
                End If


                ' Serials are "#"-separated, and the loop stops one piece short of the end. For
                ' example, "A#B#" prints A and B, while "A#B" prints only A. The whole step is
                ' skipped while PREPARAsERIAL is True.
                If Not (Trim(Registros.Item(10, fila).Value) = Nothing) And (PREPARAsERIAL = False) Then

                    Dim cmpr() As String = Split(Registros.Item(10, fila).Value, Chr(35))
                    For i2 As Integer = LBound(cmpr) To UBound(cmpr) - 1
                        p = SendCmdToLast("@" & Microsoft.VisualBasic.Left("S/N: " & cmpr(i2), ll), 50)
                        System.Threading.Thread.Sleep(20)

                    Next

                End If

            Next

            ' "3" follows the last row and precedes the global adjustments. A failure here cancels
            ' the document.
            p = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(150)

            If p = False Then BIO_CancelTR() : Return False


            z = prdes

            If z > 0 Then

                ' Example: prdes 12.5 formats as "12.50" and is sent as "p-1250".
                Dim d As String = Format(z, "00.00")
                p = SendCmdToLast("p-" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(d, ",", ""), ".", ""), 50)
                System.Threading.Thread.Sleep(50)
                If p = False Then BIO_CancelTR() : Return False


            End If

            z = prRec
            If z > 0 Then

                Dim d As String = Format(z, "00.00")
                ' A surcharge uses the same four-digit encoding with "p+".
                p = SendCmdToLast("p+" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(d, ",", ""), ".", ""), 50)

                System.Threading.Thread.Sleep(50)
                If p = False Then BIO_CancelTR() : Return False
            End If

            ' The compact layout repeats the order and terms in the trailer, with shorter labels
            ' and no length cap before the final 40-character cut.
            If SItamPapel = 1 Then
                ll2 = "Ped: " & PedNum & " " & cpago & " "
                If vendedor.Length > 2 Then ll2 = ll2 & "Ven: " & vendedor

                iCopy += 1
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(ll2, tt), 50)
            End If

            If mensajeNuevo.Length > 2 Then
                iCopy += 1
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, tt), 50)
            End If

            ' FisMsgDynamic spans at most two trailer lines, 80 characters in total.
            If FisMsgDynamic.Length > 2 Then
                iCopy += 1
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(FisMsgDynamic.ToString, tt), 50)
                If FisMsgDynamic.Length > tt Then
                    iCopy += 1
                    p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Mid(FisMsgDynamic.ToString, tt + 1, tt), 50)
                End If
            End If

            If Fis8 = True Then

                iCopy += 1
                ' With Fis8, the ColetillaTasaCambioFiscal text for MontoApagar becomes one more
                ' trailer line.
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), tt), 50)
            End If

            ' Credit sales send "109", while cash sales go through BIO_MediosdePagos with the paid
            ' amounts. Neither result is checked here, so the outcome rests on PFNerror alone.
            If Cond_pago = True Then
                p = SendCmdToLast("109", 50)
                System.Threading.Thread.Sleep(50)

            Else

                p = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(50)

            End If

            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else

                ' The document is cancelled only when the status read reports True. Otherwise
                ' False is returned with the port left as it is.
                If BIO_GetReadStatus() = True Then BIO_CancelTR()
                Return False
            End If


        Catch ex As Exception
            ' Any exception inside the Try shows a message, cancels the document and leaves
            ' PFNerror True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()

            PFNerror = True
            Return False


        End Try


    End Function


    ''' <summary>
    ''' Follows the same sequence as Oki_Legal, with these differences. The header names the
    ''' affected document (nota1, nota2) and serialprt1. Tax codes are digits, and item commands
    ''' start with "d". Rows with no positive quantity send no item line. No warranty or serial
    ''' lines are printed. A failed payment step cancels the document.
    ''' </summary>
    Friend Function Oki_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
                              ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                              ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                              ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                              ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String,
                              ByVal serialprt1 As String) As Boolean

        Dim iServ As Short
        Dim iCopy As Short

        Dim Registros As DataGridView = Obji
        BIO_Iniciopts()

        If BIO_GetReadStatus() = True Then PFNerror = True

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)

        If PFNerror = True Then BIO_CancelTR() : Return False

        Try

            Dim cep As Double
            Dim z As Double
            Dim p As Boolean

            Dim tt As Integer = 40

            Dim cpago As String = "CONTADO"
            If Cond_pago = True Then
                cpago = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, 39)

            End If

            Dim ll2 As String = ""
            Dim ll As Integer

            Dim Str_Recargo As String

            Dim lddir As String

            If SItamPapel = 0 Then
                'SI TIENE IMPRESORA PAPEL GRANDE
                If clinti <> vbNullString And cii <> vbNullString Then
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii, 30), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("CLIENTE: " & Microsoft.VisualBasic.Left(UCase(clinti), tt - 9), tt), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    If clinti.Length > tt - 9 Then
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Mid(UCase(clinti), tt - 9 + 1, tt), 50)
                    End If

                    If diri <> vbNullString Then
                        lddir = diri & " " & tili
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(lddir, tt), 50)
                        If lddir.Length > tt And SItamPapel = 0 Then
                            iServ += 1
                            p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Mid(lddir, tt + 1, tt), 50)
                        End If
                    End If

                End If

                iServ += 1
                ' In the large layout, the affected document and the serial take two separate
                ' lines.
                p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("Fact. Afectada: " & nota1 & " del " & nota2, tt), 50)
                iServ += 1
                p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("Serial Maquina: " & serialprt1, tt), 50)


            Else

                'SI TIENE IMPRESORA PAPEL MEDIANO

                If clinti <> vbNullString And cii <> vbNullString Then
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii, 30), 50)
                    If p = False Then BIO_CancelTR() : Return False
                    iServ += 1
                    p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left("CLIENTE: " & Microsoft.VisualBasic.Left(UCase(clinti), tt - 9), tt), 50)
                    If p = False Then BIO_CancelTR() : Return False

                    If diri <> vbNullString Then
                        lddir = diri & " " & tili
                        iServ += 1
                        p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(lddir, tt), 50)
                    End If
                End If
                ' In the compact layout, both fit on one line cut to 39 characters.
                ll2 = Microsoft.VisualBasic.Left("Fact " & nota1 & " " & nota2 & " #" & serialprt1, 39)
                iServ += 1
                p = SendCmdToLast("i" & Format(iServ, "00") & Microsoft.VisualBasic.Left(ll2, tt), 50)
            End If

            System.Threading.Thread.Sleep(50)
            If PFNerror = True Then BIO_CancelTR() : Return False

            ll = 39

            Dim iIVa As Char

            For fila As Integer = 0 To Registros.Rows.Count - 1

                ' Tax names matching entries 1 to 3 map to "1" to "3". Entries 0, 4 and 5, and any
                ' unmatched name, map to "0".
                If Registros.Item(5, fila).Value = DevTaxNameSTR(0) Then
                    iIVa = "0"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(1) Then
                    iIVa = "1"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(2) Then
                    iIVa = "2"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(3) Then
                    iIVa = "3"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(4) Then
                    iIVa = "0"
                ElseIf Registros.Item(5, fila).Value = DevTaxNameSTR(5) Then
                    iIVa = "0"
                Else
                    iIVa = "0"

                End If

                cep = 0
                If IsNumeric(Registros.Item(16, fila).Value) = True Then cep = Registros.Item(16, fila).Value
                'Descuento por item, cep

                Dim diferenciar As Double
                diferenciar = Registros(3, fila).Value

                Dim bobolin As Double = diferenciar * CDbl(Registros(0, fila).Value)

                Dim loque As String = Registros.Item(2, fila).Value
                If Fis1 = True Then loque = Registros.Item(1, fila).Value.ToString & "-" & Registros.Item(2, fila).Value
                ' Non-positive quantities skip the item command entirely but still reach the
                ' discount, description-overflow and lot steps.
                If CDbl(Registros(0, fila).Value) > 0 Then
                    Dim strNew As String = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Format(diferenciar, IdBsFormat), ",", ""), ".", "")

                    Dim strCant As String = "00"
                    strCant = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Format(CDbl(Registros(0, fila).Value), "00000.000"), ",", ""), ".", "")

                    ' Same encoding as a sale line, with a leading "d" and a digit tax code.
                    p = SendCmdToLast("d" & iIVa & strNew & strCant & Microsoft.VisualBasic.Left(ReemP(loque), ll), 50)

                    Dim bt As Integer = 0

                    Do
                        System.Threading.Thread.Sleep(20)
                        bt = bt + 1
                    Loop Until p = True Or bt = 30


                    If bt >= 30 And p = False Then

                        TotalWorkBs = bobolin
                        BIO_GetReadStatus()

                        BIO_CancelTR()
                        Return False


                    End If

                End If


                If cep > 0 Then
                    Str_Recargo = Format(cep, "00.00")
                    p = SendCmdToLast("p-" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(Str_Recargo, ",", ""), ".", ""), 50)
                    System.Threading.Thread.Sleep(50)
                    If p = False Then BIO_CancelTR() : Return False
                End If
                If Fis3 = True And loque.Length > ll Then
                    p = SendCmdToLast("@" & Microsoft.VisualBasic.Mid(loque, ll + 1, ll), 50)
                End If

                If Fis7 = True And CStr(Registros.Item(18, fila).Value) <> "" And CStr(Registros.Item(19, fila).Value) <> "" Then
                    Dim lolo As String = "Lote # " & Registros.Item(18, fila).Value & "-" & Registros.Item(19, fila).Value
                    p = SendCmdToLast("@" & Microsoft.VisualBasic.Left(lolo, ll), 50)
                End If


            Next

            ' Unlike the sale path, the wait after "3" here is 50 ms.
            p = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)

            If p = False Then BIO_CancelTR() : Return False


            z = prdes

            If z > 0 Then

                Dim d As String = Format(z, "00.00")
                p = SendCmdToLast("p-" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(d, ",", ""), ".", ""), 50)
                System.Threading.Thread.Sleep(50)
                If p = False Then BIO_CancelTR() : Return False


            End If

            z = prRec
            If z > 0 Then

                Dim d As String = Format(z, "00.00")
                p = SendCmdToLast("p+" & Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(d, ",", ""), ".", ""), 50)

                System.Threading.Thread.Sleep(50)
                If p = False Then BIO_CancelTR() : Return False
            End If

            If SItamPapel = 1 Then
                ll2 = "Ped: " & PedNum & " " & cpago & " "
                If vendedor.Length > 2 Then ll2 = ll2 & "Ven: " & vendedor

                iCopy += 1
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(ll2, tt), 50)
            End If
            If mensajeNuevo.Length > 2 Then
                iCopy += 1
                p = SendCmdToLast("i" & Format(iCopy, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, tt), 50)
            End If

            ' Here the result of either payment path is checked, and a failure cancels before
            ' PFNerror is looked at.
            If Cond_pago = True Then
                p = SendCmdToLast("109", 50)
                System.Threading.Thread.Sleep(50)
                If p = False Then BIO_CancelTR() : Return False
            Else
                p = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                If p = False Then BIO_CancelTR() : Return False
            End If

            If PFNerror = False Then

                BIO_Closeport()

                Return True
            Else

                If BIO_GetReadStatus() = True Then BIO_CancelTR()
                Return False
            End If


        Catch ex As Exception
            ' Same handling as the sale path: message, cancel, and PFNerror left True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()

            PFNerror = True
            Return False


        End Try


    End Function

End Class
