' Prints credit notes and debit notes on a fiscal printer by sending text commands one at a time
' through SendCmdToLast. Each method first opens the printer and checks its read status. It then
' sends customer header lines, one command group per row of the item grid, the "3" command, an
' optional barcode, the global discount and surcharge, footer lines and payment, and finally
' closes the port. The two methods are the same except for the item-line prefix, "C+" or "D+". A
' rejection at a checked step calls BIO_CancelTR and returns False, and the shared PFNerror field
' gathers header failures and decides the final result.
Partial Public Class FiscalPrintres_Lannerel



    ''' <summary>
    ''' Returns True only when every checked step succeeds and PFNerror is still False at the end.
    ''' Items come from the grid passed as Obji, which is read by fixed column indexes.
    ''' </summary>
    Friend Function Pantum_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, _
                         ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, _
                         ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, _
                         ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, _
                         ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, _
                         ByVal Transporte As String, ByVal CajasBul As String, _
                         ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, _
                         ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                         ByVal nota1 As String, ByVal nota2 As String,
                         ByVal serialprt1 As String,
                         ByVal NmontoIGTF As Double) As Boolean

        ' Obji must hold a DataGridView; this conversion runs before the Try block, so any other
        ' type raises an exception to the caller without BIO_CancelTR.
        Dim Detal As DataGridView = Obji
        Dim lineasdetal As String
        Dim TotaldOperac As Double
        Dim PrecioOper As Double
        Dim vicodtax As Char
        Dim star As Short
        Dim cc As Short
        Dim mpr As Double

        Dim vltm1 As Boolean

        Dim detalTSTR As String

        ' Descriptions are cut to this many characters per command; with Fis3 set, a second chunk
        ' of the same size is printed as a comment line.
        Dim TamanoLinea As Integer = 127 'tamaño de la linea del precio en caracteres

        ' Item-line prefix placed after "G" in each priced row; it is the only value that differs
        ' from Pantum_LegNotaDebito.
        Dim lineasdesc As String = "C+"

        BIO_Iniciopts()

        ' A True read status after BIO_Iniciopts counts as a fault: the ports are reopened once
        ' after 100 ms and the second read alone sets PFNerror. When the first read is False,
        ' PFNerror keeps whatever value it already held.
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()  'Intenta de Nuevo
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)

        ' Stops before any document line is sent.
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try
            Dim MaximoCaracteresporRenglon As Integer = 40 'antes 49 colocarlo como tamaño maximo del renglon
            ' An empty customer name or ID prints as "No Aplica"; in VB string comparison a
            ' Nothing value also matches "".
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' The ID and name lines cancel at once when rejected, unlike the note, date and serial
            ' lines below, which only set PFNerror.
            vltm1 = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            ' This line holds 27 characters (40 minus 13). For example, a 35-character name sends
            ' characters 1–27 here and characters 28–35, upper-cased, in the "i00" line below.
            vltm1 = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, MaximoCaracteresporRenglon - 13), 50)
            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            If clinti.Length > MaximoCaracteresporRenglon - 13 Then
                vltm1 = SendCmdToLast("i00" & Mid(UCase(clinti), MaximoCaracteresporRenglon - 13 + 1, MaximoCaracteresporRenglon), 50)
            End If
            If serialprt1 = "" Then serialprt1 = "N/A"
            ' These three results are gathered in PFNerror and checked together after the address
            ' and phone lines, so all three are sent even when one fails.
            vltm1 = SendCmdToLast("iF*" & Left(nota1, 15), 50)
            If vltm1 = False Then
                PFNerror = True
            End If
            ' Keeps the first six and last two characters of nota2; "ABCDEFGHIJ" is sent as
            ' "ABCDEFIJ".
            vltm1 = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50)
            If vltm1 = False Then
                PFNerror = True
            End If
            vltm1 = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
            If vltm1 = False Then
                PFNerror = True
            End If

            ' star numbers the optional header lines from "i01", so with no address the
            ' phone/operator line takes "i01". Neither of these two results affects PFNerror.
            If diri <> Nothing Then
                star = star + 1
                vltm1 = SendCmdToLast("i" & Format(star, "00") & Microsoft.VisualBasic.Left(diri, MaximoCaracteresporRenglon), 50)
            End If

            Dim lines As String = ""
            ' The phone and the shared OperadorDiariodeTurno share one line cut to 40 characters,
            ' so a long phone text pushes the operator text off.
            If tili <> Nothing Then lines = lines & "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then lines = lines & "Operador: " & OperadorDiariodeTurno
            If lines <> "" Then
                star = star + 1
                vltm1 = SendCmdToLast("i" & Format(star, "00") & Microsoft.VisualBasic.Left(lines, MaximoCaracteresporRenglon), 50)
            End If

            System.Threading.Thread.Sleep(50)

            ' At this point PFNerror reflects the note, date and serial commands.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If

            ' Each row sends its item line, then its optional per-line discount and extra comment
            ' lines in that order, before the next row starts.
            For lpas = 0 To Detal.Rows.Count - 1

                ' Column 5 holds the tax name, which is matched against DevTaxNameSTR entries 0,
                ' 1, 2, 3 and 5 to give codes "0" to "4". Entry 4 is not compared, and an
                ' unmatched name is sent with code "0".
                If Detal.Item(5, lpas).Value = DevTaxNameSTR(0) Then
                    vicodtax = "0"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(1) Then
                    vicodtax = "1"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(2) Then
                    vicodtax = "2"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(3) Then
                    vicodtax = "3"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(5) Then
                    vicodtax = "4"
                Else
                    vicodtax = "0"
                End If

                ' Column 16 is a per-line discount; a non-numeric or empty cell counts as 0, and
                ' then no discount command is sent for that row.
                If IsNumeric(Detal.Item(16, lpas).Value) Then mpr = Detal.Item(16, lpas).Value Else mpr = 0

                PrecioOper = Detal.Item(3, lpas).Value
                TotaldOperac = PrecioOper * Detal.Item(0, lpas).Value

                detalTSTR = Detal.Item(2, lpas).Value
                ' With Fis1 set, the code from column 1 is placed between bars before the
                ' description, e.g. "|A12|Tornillo".
                If Fis1 Then detalTSTR = "|" & Detal.Item(1, lpas).Value.ToString & "|" & Detal.Item(2, lpas).Value

                lineasdetal = ""
                ' Column 0 serves as the quantity. A row with zero or a negative value is printed
                ' only as "@" comment text with no price.
                If Detal.Item(0, lpas).Value <= 0 Then
                    lineasdetal = "@" & Left(ReemP(detalTSTR), TamanoLinea)
                Else
                    Dim pr_i As String = Format(PrecioOper, "0.00")
                    Dim cant_i As String = Format(CDbl(Detal.Item(0, lpas).Value), "0.000")
                    ' Example: tax code "1", price 12.5, quantity 2 and description "Tornillo" (if
                    ' ReemP leaves it unchanged) give "GC+112.50||2.000||Tornillo". Format uses
                    ' the current culture's decimal separator.
                    lineasdetal = "G" & lineasdesc & vicodtax & pr_i & "||" & cant_i & "||" & Left(ReemP(detalTSTR), TamanoLinea)
                End If

                ' cont counts 40 ms pauses and cont_sal counts send attempts. Both start at zero
                ' for each row but are not reset when the label below is re-entered.
                Dim cont As Integer = 0
                Dim cont_sal As Byte = 0

' A row is sent at most twice: the first rejection jumps back here once, and a second rejection
' cancels the document.
Mandalinea:

                If lineasdetal <> "" Then
                    cont_sal = cont_sal + 1
                    vltm1 = SendCmdToLast(lineasdetal, 50)

                    ' vltm1 does not change inside this loop. After a successful send it exits
                    ' after one 40 ms pause; after a rejection it runs 40 passes, about 1.6 s,
                    ' before the retry.
                    Do
                        System.Threading.Thread.Sleep(40)
                        cont = cont + 1
                    Loop Until vltm1 = True Or cont >= 40

                    ' On the retry cont is already 40, so a second rejection leaves the loop after
                    ' one more pause (cont 41) and reaches BIO_CancelTR.
                    If cont >= 40 And vltm1 = False Then

                        Dim Tmpito As Boolean = BIO_GetReadStatus()

                        If cont_sal = 1 Then
                            GoTo Mandalinea
                        Else
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                End If

                ' The row's discount is sent right after its item line with two decimals; a
                ' rejection cancels the document.
                If mpr > 0 Then
                    Dim vppesd As String = Format(mpr, "0.00")
                    vltm1 = SendCmdToLast("GP-*" & vppesd, 50)
                    System.Threading.Thread.Sleep(50)
                    If vltm1 = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Only characters 128–254 are printed here, so text beyond 254 characters does not
                ' appear. This chunk is taken from detalTSTR without ReemP.
                If Fis3 And detalTSTR.Length > TamanoLinea Then
                    vltm1 = SendCmdToLast("@" & Mid(detalTSTR, TamanoLinea + 1, TamanoLinea), 50)
                End If

                ' The lot line needs both column 18 and column 19 filled, e.g. "Lote # A7-B3".
                If Fis7 And CStr(Detal.Item(18, lpas).Value) <> "" And CStr(Detal.Item(19, lpas).Value) <> "" Then
                    Dim textLote As String = "Lote # " & Detal.Item(18, lpas).Value & "-" & Detal.Item(19, lpas).Value
                    vltm1 = SendCmdToLast("@" & Microsoft.VisualBasic.Left(textLote, TamanoLinea), 50)
                End If

                ' Column 7 is guarantee text, printed only when Fis2 is set and the cell is not
                ' empty.
                If Fis2 And Detal.Item(7, lpas).Value <> Nothing Then
                    vltm1 = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(Detal.Item(7, lpas).Value, TamanoLinea), 50)
                End If

                ' Column 10 holds serial numbers separated by "#"; none are printed while
                ' PREPARAsERIAL is True.
                If Microsoft.VisualBasic.Trim(Detal.Item(10, lpas).Value) <> Nothing And Not PREPARAsERIAL Then
                    Dim SerieArmy() As String = Microsoft.VisualBasic.Split(Detal.Item(10, lpas).Value, "#")
                    Dim i As Integer
                    ' The loop stops one piece short of the end, so "A1#B2#" prints "S/N: A1" and
                    ' "S/N: B2", while "A1#B2" prints only "S/N: A1".
                    For i = LBound(SerieArmy) To UBound(SerieArmy) - 1
                        vltm1 = SendCmdToLast("@" & Left("S/N: " & SerieArmy(i), TamanoLinea), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

            Next

            ' Sent once after all rows and before the barcode, global discount and surcharge; a
            ' rejection cancels the document.
            vltm1 = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)

            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra Then
                    ' The barcode command is built from the order number, and nothing is sent when
                    ' the result is empty.
                    Dim mVarCodigoBarra As String = BIO_CodigoBarra(PedNum, "y")
                    If mVarCodigoBarra <> "" Then
                        vltm1 = SendCmdToLast(mVarCodigoBarra, 50)
                    End If
                End If
            End If

            ' The document-wide discount and surcharge use the same "GP-*"/"GP+*" form as the
            ' per-line discount but follow the "3" command; a zero or negative amount sends
            ' nothing.
            If prdes > 0 Then
                Dim vppesd As String = Format(prdes, "0.00")
                vltm1 = SendCmdToLast("GP-*" & vppesd, 50)
                System.Threading.Thread.Sleep(50)
                If vltm1 = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim vppesd As String = Format(prRec, "0.00")
                vltm1 = SendCmdToLast("GP+*" & vppesd, 50)
                System.Threading.Thread.Sleep(50)
                If vltm1 = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' "CREDITO, Vence: " takes 16 of the 40 characters, leaving 24 for FechaVence.
            Dim cdpgo As String = "CONTADO"
            If Cond_pago = True Then
                cdpgo = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, MaximoCaracteresporRenglon)
            End If

            Dim lines1 As String = ""
            ' Example: PedNum 1045 on a cash sale gives "Pedido: 1045 CONTADO ".
            lines1 = "Pedido: " & PedNum & " " & cdpgo & " "

            ' cc numbers the footer lines from "i01" separately from star, so both sequences start
            ' at 01. No footer result changes PFNerror.
            cc = cc + 1
            vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(lines1, MaximoCaracteresporRenglon), 50)

            ' Seller names of two characters or fewer are left out.
            If vendedor.Length > 2 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left("Vendedor: " & vendedor, MaximoCaracteresporRenglon), 50)
            End If

            lines1 = ""
            ' "Bultos: " uses 8 of 15 characters, leaving 7 for the package count. "Transp: " uses
            ' 8 of 24, leaving 16 for the carrier, so the joined line fits within 40.
            If CajasBul <> Nothing Then lines1 = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then lines1 = lines1 & Microsoft.VisualBasic.Left("Transp: " & Transporte, MaximoCaracteresporRenglon - 16)

            ' Skips the line when neither value is set; any filled value makes the line at least 9
            ' characters long.
            If lines1.Length > 1 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(lines1, MaximoCaracteresporRenglon), 50)
            End If


            ' The extra message is upper-cased and cut to 40 characters; a message of two
            ' characters or fewer is left out.
            If mensajeNuevo.Length > 2 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(mensajeNuevo.ToUpper, MaximoCaracteresporRenglon), 50)
            End If

            ' Credit sales without IGTF send "109". Credit sales with IGTF and all cash sales go
            ' through BIO_MediosdePagos. A rejected result cancels the document.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    vltm1 = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    vltm1 = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                vltm1 = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If

            ' Catches a rejected "109" or a False from BIO_MediosdePagos.
            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            ' Sent only when the shared VlFlag50 equals 1; its result does not affect the return
            ' value.
            If VlFlag50 = 1 Then
                vltm1 = SendCmdToLast("199", 50)
            End If

            ' The port is closed only on success. On failure the method returns without
            ' BIO_Closeport and calls BIO_CancelTR only when the read status is True.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' Any exception in the Try block shows this message, cancels the document and leaves
            ' PFNerror True for code that later reads the shared field.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Same sequence, parameters and results as Pantum_LegNotaCr except for the item-line prefix,
    ''' so a change to one method usually needs the same change in the other.
    ''' </summary>
    Friend Function Pantum_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, _
             ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, _
             ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, _
             ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, _
             ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, _
             ByVal Transporte As String, ByVal CajasBul As String, _
             ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, _
             ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
             ByVal nota1 As String, ByVal nota2 As String,
             ByVal serialprt1 As String,
             ByVal NmontoIGTF As Double) As Boolean

        ' Obji must hold a DataGridView; this conversion runs outside the Try block.
        Dim Detal As DataGridView = Obji
        Dim lineasdetal As String
        Dim TotaldOperac As Double
        Dim PrecioOper As Double
        Dim vicodtax As Char
        Dim star As Short
        Dim cc As Short
        Dim mpr As Double

        Dim vltm1 As Boolean

        Dim detalTSTR As String
        Dim TamanoLinea As Integer = 127 'tamaño de la linea del precio en caracteres

        ' With this prefix, the example row from the credit note becomes
        ' "GD+112.50||2.000||Tornillo".
        Dim lineasdesc As String = "D+"

        BIO_Iniciopts()

        ' The same start-up rule applies: one port reopen on a True read, and PFNerror is
        ' otherwise left unchanged.
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()  'Intenta de Nuevo
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(10)

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try
            Dim MaximoCaracteresporRenglon As Integer = 40 'antes 49 colocarlo como tamaño maximo del renglon
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' A rejected ID or name line cancels at once.
            vltm1 = SendCmdToLast("iR*" & Microsoft.VisualBasic.Left(cii, 30), 50)
            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            vltm1 = SendCmdToLast("iS*" & Microsoft.VisualBasic.Left(clinti, MaximoCaracteresporRenglon - 13), 50)
            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            If clinti.Length > MaximoCaracteresporRenglon - 13 Then
                vltm1 = SendCmdToLast("i00" & Mid(UCase(clinti), MaximoCaracteresporRenglon - 13 + 1, MaximoCaracteresporRenglon), 50)
            End If
            If serialprt1 = "" Then serialprt1 = "N/A"
            ' Note, date and serial failures only set PFNerror, which is checked after the address
            ' and phone lines.
            vltm1 = SendCmdToLast("iF*" & Left(nota1, 15), 50)
            If vltm1 = False Then
                PFNerror = True
            End If
            vltm1 = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50)
            If vltm1 = False Then
                PFNerror = True
            End If
            vltm1 = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
            If vltm1 = False Then
                PFNerror = True
            End If

            If diri <> Nothing Then
                star = star + 1
                vltm1 = SendCmdToLast("i" & Format(star, "00") & Microsoft.VisualBasic.Left(diri, MaximoCaracteresporRenglon), 50)
            End If

            Dim lines As String = ""
            If tili <> Nothing Then lines = lines & "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then lines = lines & "Operador: " & OperadorDiariodeTurno
            If lines <> "" Then
                star = star + 1
                vltm1 = SendCmdToLast("i" & Format(star, "00") & Microsoft.VisualBasic.Left(lines, MaximoCaracteresporRenglon), 50)
            End If

            System.Threading.Thread.Sleep(50)

            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If

            ' Per row: item line (with at most one resend), per-line discount, then the optional
            ' extra-description, lot, guarantee and serial comment lines.
            For lpas = 0 To Detal.Rows.Count - 1

                If Detal.Item(5, lpas).Value = DevTaxNameSTR(0) Then
                    vicodtax = "0"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(1) Then
                    vicodtax = "1"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(2) Then
                    vicodtax = "2"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(3) Then
                    vicodtax = "3"
                ElseIf Detal.Item(5, lpas).Value = DevTaxNameSTR(5) Then
                    vicodtax = "4"
                Else
                    vicodtax = "0"
                End If

                If IsNumeric(Detal.Item(16, lpas).Value) Then mpr = Detal.Item(16, lpas).Value Else mpr = 0

                PrecioOper = Detal.Item(3, lpas).Value
                TotaldOperac = PrecioOper * Detal.Item(0, lpas).Value

                detalTSTR = Detal.Item(2, lpas).Value
                If Fis1 Then detalTSTR = "|" & Detal.Item(1, lpas).Value.ToString & "|" & Detal.Item(2, lpas).Value

                lineasdetal = ""
                ' A row with zero or negative column 0 is printed as comment text only.
                If Detal.Item(0, lpas).Value <= 0 Then
                    lineasdetal = "@" & Left(ReemP(detalTSTR), TamanoLinea)
                Else
                    Dim pr_i As String = Format(PrecioOper, "0.00")
                    Dim cant_i As String = Format(CDbl(Detal.Item(0, lpas).Value), "0.000")
                    lineasdetal = "G" & lineasdesc & vicodtax & pr_i & "||" & cant_i & "||" & Left(ReemP(detalTSTR), TamanoLinea)
                End If

                Dim cont As Integer = 0
                Dim cont_sal As Byte = 0

' The same two-attempt send as in the credit note; cont carries over into the retry.
Mandalinea:

                If lineasdetal <> "" Then
                    cont_sal = cont_sal + 1
                    vltm1 = SendCmdToLast(lineasdetal, 50)

                    Do
                        System.Threading.Thread.Sleep(40)
                        cont = cont + 1
                    Loop Until vltm1 = True Or cont >= 40

                    If cont >= 40 And vltm1 = False Then

                        Dim Tmpito As Boolean = BIO_GetReadStatus()

                        If cont_sal = 1 Then
                            GoTo Mandalinea
                        Else
                            BIO_CancelTR()
                            Return False
                        End If
                    End If
                End If

                If mpr > 0 Then
                    Dim vppesd As String = Format(mpr, "0.00")
                    vltm1 = SendCmdToLast("GP-*" & vppesd, 50)
                    System.Threading.Thread.Sleep(50)
                    If vltm1 = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Prints the second 127-character chunk of long descriptions when Fis3 is set.
                If Fis3 And detalTSTR.Length > TamanoLinea Then
                    vltm1 = SendCmdToLast("@" & Mid(detalTSTR, TamanoLinea + 1, TamanoLinea), 50)
                End If

                If Fis7 And CStr(Detal.Item(18, lpas).Value) <> "" And CStr(Detal.Item(19, lpas).Value) <> "" Then
                    Dim textLote As String = "Lote # " & Detal.Item(18, lpas).Value & "-" & Detal.Item(19, lpas).Value
                    vltm1 = SendCmdToLast("@" & Microsoft.VisualBasic.Left(textLote, TamanoLinea), 50)
                End If

                If Fis2 And Detal.Item(7, lpas).Value <> Nothing Then
                    vltm1 = SendCmdToLast("@ Garantia: " & Microsoft.VisualBasic.Left(Detal.Item(7, lpas).Value, TamanoLinea), 50)
                End If

                ' Serials split on "#" skip the last piece, as in the credit note.
                If Microsoft.VisualBasic.Trim(Detal.Item(10, lpas).Value) <> Nothing And Not PREPARAsERIAL Then
                    Dim SerieArmy() As String = Microsoft.VisualBasic.Split(Detal.Item(10, lpas).Value, "#")
                    Dim i As Integer
                    For i = LBound(SerieArmy) To UBound(SerieArmy) - 1
                        vltm1 = SendCmdToLast("@" & Left("S/N: " & SerieArmy(i), TamanoLinea), 50)
                        System.Threading.Thread.Sleep(20)
                    Next
                End If

            Next

            ' Sent after every row; a rejection cancels the debit note.
            vltm1 = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)

            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra Then
                    Dim mVarCodigoBarra As String = BIO_CodigoBarra(PedNum, "y")
                    If mVarCodigoBarra <> "" Then
                        vltm1 = SendCmdToLast(mVarCodigoBarra, 50)
                    End If
                End If
            End If

            ' Global discount and surcharge are sent only for positive amounts, each with two
            ' decimals.
            If prdes > 0 Then
                Dim vppesd As String = Format(prdes, "0.00")
                vltm1 = SendCmdToLast("GP-*" & vppesd, 50)
                System.Threading.Thread.Sleep(50)
                If vltm1 = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim vppesd As String = Format(prRec, "0.00")
                vltm1 = SendCmdToLast("GP+*" & vppesd, 50)
                System.Threading.Thread.Sleep(50)
                If vltm1 = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            Dim cdpgo As String = "CONTADO"
            If Cond_pago = True Then
                cdpgo = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, MaximoCaracteresporRenglon)
            End If

            Dim lines1 As String = ""
            lines1 = "Pedido: " & PedNum & " " & cdpgo & " "

            ' Footer numbering through cc starts again at "i01".
            cc = cc + 1
            vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(lines1, MaximoCaracteresporRenglon), 50)

            If vendedor.Length > 2 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left("Vendedor: " & vendedor, MaximoCaracteresporRenglon), 50)
            End If

            lines1 = ""
            If CajasBul <> Nothing Then lines1 = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then lines1 = lines1 & Microsoft.VisualBasic.Left("Transp: " & Transporte, MaximoCaracteresporRenglon - 16)

            If lines1.Length > 1 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(lines1, MaximoCaracteresporRenglon), 50)
            End If


            If mensajeNuevo.Length > 2 Then
                cc = cc + 1
                vltm1 = SendCmdToLast("i" & Format(cc, "00") & Microsoft.VisualBasic.Left(mensajeNuevo.ToUpper, MaximoCaracteresporRenglon), 50)
            End If

            ' Credit without IGTF sends "109"; cash, or credit with a positive NmontoIGTF, passes
            ' the amounts and payment lists to BIO_MediosdePagos.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    vltm1 = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    vltm1 = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                vltm1 = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If

            If vltm1 = False Then
                BIO_CancelTR()
                Return False
            End If

            ' Runs only when VlFlag50 equals 1.
            If VlFlag50 = 1 Then
                vltm1 = SendCmdToLast("199", 50)
            End If

            ' Returns True and closes the port only if PFNerror stayed False.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' On an exception the message is shown, the document is cancelled and PFNerror is set
            ' True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function


End Class
