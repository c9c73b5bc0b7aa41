' Prints a sale or a credit note on a fiscal printer by sending text commands one at a time
' through SendCmdToLast. Each command is built from the rows of a DataGridView and from the
' customer, discount and payment arguments. Both functions run in the same order: start the
' session and check status, send the header lines, send one item command per row plus its extra
' lines, send "3", then the optional barcode, the global discount and surcharge, the footer lines
' and the close. State is shared through the PFNerror field and the BIO_ routines. A failure calls
' BIO_CancelTR and returns False, and success calls BIO_Closeport and returns True.
Imports System.Threading

Partial Public Class FiscalPrintres_Lannerel


    ''' <summary>
    ''' Returns True only when every checked command and the final close succeed. Header lines are
    ''' sent only when both the name and the ID are given. Rows with a quantity of zero or less are
    ''' printed as comment lines, and the order is closed as credit or through BIO_MediosdePagos.
    ''' </summary>
    Friend Function Tas_Legal_OLD(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean
        ' Both Short counters start at 0 and become the two-digit line numbers of "iNN" commands.
        ' Clicod numbers the address and phone lines and Cli numbers the footer lines, so each
        ' block starts at "01".
        Dim Clicod, Cli As Short
        Dim mon_Desc As Double
        Dim Obje As DataGridView = CType(Obji, DataGridView)
        Dim MontoItem, PrecioI As Double
        Dim tasa As Char
        Dim Resultado As Boolean
        ' Largest number of description characters sent on one item or "@" line. Header and footer
        ' lines use 38 instead (CantLineasDir).
        Dim LimiteCarac As Integer = 37
        'EMPIEZA ACA
        BIO_Iniciopts()
        ' A True result from BIO_GetReadStatus is treated as an error, so the check below cancels
        ' before any command is sent.
        If BIO_GetReadStatus() Then
            PFNerror = True
        End If
        BIO_Checkflagf21()
        Thread.Sleep(10)
        ' PFNerror is not reset in this function, so a True value left over from an earlier call
        ' also cancels here.
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        Else
            Try
                Dim CantLineasDir As Integer = 38
                ' In VB, an empty string equals Nothing, so an empty name or ID skips the whole
                ' header block, including the address and phone lines.
                If Not clinti = Nothing And Not cii = Nothing Then
                    ' The name is cut to 38 characters and the ID to 30. Only these two sends
                    ' cancel on failure.
                    Resultado = SendCmdToLast("iS*" & Left(clinti, CantLineasDir), 50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                    Resultado = SendCmdToLast("iR*" & Left(cii, 30), 50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                    ' The second line goes out only when the name is longer than 38
                    ' characters, and it holds characters 39 to 76 in upper case, under line
                    ' number "00".
                    If clinti.Length > CantLineasDir Then
                        Resultado = SendCmdToLast("i00" & Mid(UCase(clinti), CantLineasDir + 1, CantLineasDir), 50)
                    End If
                    If Not diri = Nothing Then
                        ' Address and phone lines are numbered in sequence. Example: a
                        ' 50-character address gives "i01" with characters 1 to 38 and "i02" with
                        ' characters 39 to 50, and the phone then goes out as "i03Tlf: ...".
                        Clicod += 1 'no obvio si se usa para algo lo aumento
                        Resultado = SendCmdToLast("i" & Format(Clicod, "00") & Left(diri, CantLineasDir), 50)
                        If diri.Length > CantLineasDir Then
                            Clicod += 1
                            Resultado = SendCmdToLast("i" & Format(Clicod, "00") & Mid(diri, CantLineasDir + 1, CantLineasDir), 50)
                        End If
                    End If
                    If Not tili = Nothing Then
                        Clicod += 1
                        Resultado = SendCmdToLast("i" & Format(Clicod, "00") & Left("Tlf: " & tili, CantLineasDir), 50)
                    End If
                End If
                ' Pause before PFNerror is checked again, before any item is sent.
                Thread.Sleep(50)
                If PFNerror = True Then
                    BIO_CancelTR()
                    Return False
                End If

                'Detalle de la venta
                For s = 0 To Obje.Rows.Count - 1

                    ' Column 5 holds the tax name, matched against DevTaxNameSTR entries 0 to 5 to
                    ' choose the leading marker character. Entries 3 and 4 share "#", and entry 5
                    ' and any unmatched name use a space, like entry 0.
                    If Obje.Item(5, s).Value = DevTaxNameSTR(0) Then
                        tasa = " "c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(1) Then
                        tasa = "!"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(2) Then
                        tasa = """"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(3) Then
                        tasa = "#"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(4) Then
                        tasa = "#"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(5) Then
                        tasa = " "c
                    Else
                        tasa = " "c
                    End If

                    ' mon_Desc is taken from column 16 when it is numeric; otherwise it is
                    ' zero and no discount is sent for this row.
                    If IsNumeric(Obje.Item(16, s).Value) Then
                        mon_Desc = CDbl(Obje.Item(16, s).Value)
                    Else
                        mon_Desc = 0
                    End If
                    ' Column 3 is the unit price and column 0 the quantity. MontoItem is used only
                    ' when the item send fails, and is then stored in TotalWorkBs.
                    PrecioI = CDbl(Obje.Item(3, s).Value)
                    MontoItem = PrecioI * CDbl(Obje.Item(0, s).Value)
                    Dim Descripcion As String = CStr(Obje.Item(2, s).Value)
                    ' With Fis1 set, the code in column 1 and a dash go in front of the
                    ' description, which makes a second description line more likely under Fis3.
                    If Fis1 Then
                        Descripcion = Obje.Item(1, s).Value.ToString & "-" & Obje.Item(2, s).Value

                    End If
                    ' A quantity of zero or less prints the description as an "@" text line with
                    ' no price, tax marker or quantity.
                    If CDbl(Obje.Item(0, s).Value) <= 0 Then
                        Resultado = SendCmdToLast("@" & Left(Descripcion, LimiteCarac), 50)
                    Else
                        ' Both "," and "." are stripped, so only digits are left whatever the
                        ' locale separator. Example: a quantity of 2.5 formats as "00002.500" and
                        ' is sent as "00002500". The item command is the tax marker, the price
                        ' digits, the quantity digits and up to 37 description characters after
                        ' ReemP.
                        Dim Precio As String = Replace(Replace(Format(PrecioI, IdBsFormat), ",", ""), ".", "")
                        Dim Sprod As String = Replace(Replace(Format(CDbl(Obje.Item(0, s).Value), "00000.000"), ",", ""), ".", "")
                        Dim CodigoI As String = tasa & Precio & Sprod & Left(ReemP(Descripcion), LimiteCarac)
                        Dim yiyi As Integer = 0
                        ' Resultado is set once, before the loop, and is not changed inside it. A
                        ' True result leaves after one 20 ms pause, and a False one waits 30
                        ' passes (about 600 ms) before the cancel below.
                        Resultado = SendCmdToLast(CodigoI, 50)
                        Do

                            Thread.Sleep(20)
                            yiyi = yiyi + 1
                        Loop Until Resultado Or yiyi = 30
                        If yiyi >= 30 And Not Resultado Then
                            TotalWorkBs = MontoItem
                            BIO_GetReadStatus()
                            BIO_CancelTR()
                            Return False
                        End If
                    End If


                    ' The per-row percentage from column 16 is sent right after its item. Example:
                    ' 5 formats as "05.00" and is sent as "p-0500", and 12.5 is sent as "p-1250".
                    If mon_Desc > 0 Then
                        Dim dsc1 As String = Format(mon_Desc, "00.00")
                        Resultado = SendCmdToLast("p-" & Replace(Replace(dsc1, ",", ""), ".", ""), 50)
                        Thread.Sleep(50)
                        If Resultado = False Then
                            BIO_CancelTR()
                            Return False
                        End If
                    End If

                    ' With Fis3 set, description characters 38 to 74 go on one extra "@" line.
                    ' Anything past that is not printed.
                    If Fis3 And Descripcion.Length > LimiteCarac Then
                        Resultado = SendCmdToLast("@" & Mid(Descripcion, LimiteCarac + 1, LimiteCarac), 50)
                    End If

                    ' With Fis7 set, the lot line is sent only when both column 18 and column 19
                    ' are non-empty. It is cut to 37 characters, including the "Lote # " prefix.
                    If Fis7 And Not CStr(Obje.Item(18, s).Value) = "" And Not CStr(Obje.Item(19, s).Value) = "" Then
                        Dim infoPm As String = "Lote # " & Obje.Item(18, s).Value & "-" & Obje.Item(19, s).Value
                        Resultado = SendCmdToLast("@" & Left(infoPm, LimiteCarac), 50)
                    End If
                    ' With Fis2 set, the warranty text from column 7 is printed when it is not
                    ' empty.
                    If Fis2 And Obje.Item(7, s).Value <> Nothing Then
                        Resultado = SendCmdToLast("@ Garantia: " & Left(CStr(Obje.Item(7, s).Value), LimiteCarac), 50)
                    End If

                    ' Column 10 holds serials split on "#". The loop stops at UBound - 1, so the
                    ' piece after the last "#" is not printed. Example: "A1#B2#" prints A1 and B2,
                    ' while "A1#B2" prints only A1. Nothing is printed while PREPARAsERIAL is
                    ' True.
                    If Not Trim(CStr(Obje.Item(10, s).Value)) = Nothing And Not PREPARAsERIAL Then
                        Dim arrSerial() As String = Split(CStr(Obje.Item(10, s).Value), "#")
                        Dim iSeri As Integer
                        For iSeri = LBound(arrSerial) To UBound(arrSerial) - 1
                            Resultado = SendCmdToLast("@" & Left("S/N: " & arrSerial(iSeri), LimiteCarac), 50)
                            Thread.Sleep(20)
                        Next iSeri
                    End If
                Next

                ' Command "3" goes out once, after every row. Unlike most extra lines, its failure
                ' cancels the transaction.
                Resultado = SendCmdToLast("3", 50)


                Thread.Sleep(10)
                If Not Resultado Then
                    BIO_CancelTR()
                    Return False
                End If
                ' The barcode is sent only when both Fis5 and SIcodigobarra are set and
                ' BIO_CodigoBarra returns a non-empty string for PedNum. Its send result is not
                ' checked.
                If Fis5 Then
                    If SIcodigobarra Then
                        Dim cod_barr, nombrecod As String
                        nombrecod = "y"
                        cod_barr = BIO_CodigoBarra(PedNum, nombrecod)
                        If Not cod_barr = "" Then
                            Resultado = SendCmdToLast(cod_barr, 50)

                        End If


                    End If
                End If

                'SE EJECUTA EL DESCUENTO
                If prdes > 0 Then
                    ' The global discount uses the same two-decimal, separator-free format as the
                    ' per-row discount, sent after command "3". Example: 10 is sent as "p-1000".
                    Dim ddes As String = Format(prdes, "00.00")
                    Resultado = SendCmdToLast("p-" & Replace(Replace(ddes, ",", ""), ".", ""), 50)
                    Thread.Sleep(50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                'SE EJECUTA EL RECARGO
                If prRec > 0 Then
                    ' The surcharge uses the same format with "p+". Example: 3.5 is sent as
                    ' "p+0350".
                    Dim rrec As String = Format(prRec, "00.00")
                    Resultado = SendCmdToLast("p+" & Replace(Replace(rrec, ",", ""), ".", ""), 50)
                    Thread.Sleep(50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                '############################################
                Dim bb As String = "CONTADO"
                ' On credit the due date is added and the text is cut to 38 characters, before
                ' "Pedido:" is put in front. A line that then passes 38 prints the order alone and the
                ' credit text on the next line, so the due date is not cut.
                If Cond_pago Then bb = Left("CREDITO, Vence: " & FechaVence, CantLineasDir)

                Dim cdd As String = ""
                ' The trailing space is removed by RTrim before the length test, so it never
                ' forces a split by itself.
                cdd = "Pedido: " & PedNum & " " & bb & " "
                Cli += 1
                ' Example: order 1234 paid in cash gives "Pedido: 1234 CONTADO" (20 characters) on
                ' line "01". On credit with a 10-character due date, the text reaches 39
                ' characters, so "i01Pedido: 1234" is sent and the credit text follows as "i02".
                If RTrim(cdd).Length > CantLineasDir Then Resultado = SendCmdToLast("i" & Format(Cli, "00") & "Pedido: " & PedNum, 50) : Cli += 1 : cdd = bb
                Resultado = SendCmdToLast("i" & Format(Cli, "00") & Left(cdd, CantLineasDir), 50)
                ' A message is added only when it has more than 2 characters. It is upper-cased
                ' and placed on the next footer number.
                If mensajeNuevo.Length > 2 Then
                    Cli += 1
                    Resultado = SendCmdToLast("i" & Format(Cli, "00") & Left(mensajeNuevo.ToUpper(), CantLineasDir), 50)
                End If

                ' FisMsgDynamic is printed under the same more-than-2-characters rule, over at
                ' most two 38-character lines, and takes the footer numbers after the message.
                If Not FisMsgDynamic.Length <= 2 Then
                    Cli += 1
                    Resultado = SendCmdToLast("i" & Format(Cli, "00") & Left(FisMsgDynamic.ToString(), CantLineasDir), 50)
                    If FisMsgDynamic.Length > CantLineasDir Then
                        Cli += 1
                        Resultado = SendCmdToLast("i" & Format(Cli, "00") & Mid(FisMsgDynamic.ToString(), CantLineasDir + 1, CantLineasDir), 50)
                    End If
                End If


                ' Credit sales close with command "109". Cash sales hand the payment breakdown and
                ' the amount due to BIO_MediosdePagos, which closes the document.
                If Cond_pago Then
                    Resultado = SendCmdToLast("109", 50)
                    Thread.Sleep(50)
                Else
                    Resultado = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                    Thread.Sleep(50)

                End If
                ' A failed close is recorded in PFNerror, which decides the ending below.
                If Not Resultado Then PFNerror = True

                ' Success releases the port. It is the only path that returns True.
                If Not PFNerror Then
                    BIO_Closeport()
                    Return True
                Else
                    ' When the status read does not report an error, the If ends without a Return,
                    ' so the function ends with the Boolean default, False, and BIO_CancelTR is
                    ' not called.
                    If BIO_GetReadStatus() Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the sending steps shows this message, cancels the transaction
                ' and sets PFNerror before returning False.
                MsgBox("Ocurrió un Error durante la facturación, " & ChrW(161) & "Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                Return False
            End Try
        End If

    End Function

    'ESTO ES NOTA DE CREDITO
    Friend Function Tas_LegNotaCr_OLD(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        ' The counters and limits are the same as in the sale routine. The "iNN" line numbers
        ' again start at "01" for each block.
        Dim Clicod, Cli As Short
        Dim mon_Desc As Double
        Dim Obje As DataGridView = CType(Obji, DataGridView)
        Dim MontoItem, PrecioI As Double
        Dim tasa As Char
        Dim Resultado As Boolean
        Dim LimiteCarac As Integer = 37
        ' Goes in front of every item command, so each row is sent as "d", then the tax digit,
        ' then the price and quantity digits and the description.
        Dim cmdNotaC As String = "d"


        'EMPIEZA ACA
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
        End If
        BIO_Checkflagf21()
        Thread.Sleep(10)
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        Else
            Try
                Dim CantLineasDir As Integer = 38
                ' Unlike the sale routine, the header is always sent. An empty name or ID is
                ' printed as "No Aplica", and the ID goes out before the name.
                If clinti = "" Then clinti = "No Aplica"
                If cii = "" Then cii = "No Aplica"
                Resultado = SendCmdToLast("iR*" & Left(cii, 30), 50)
                If Resultado = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ' The name is cut to 25 characters (38 - 13). A continuation line is sent only
                ' when the name is longer than 25 characters, and it starts at character 26.
                Resultado = SendCmdToLast("iS*" & Left(clinti, CantLineasDir - 13), 50)
                If Resultado = False Then
                    BIO_CancelTR()
                    Return False
                End If

                If clinti.Length > CantLineasDir - 13 Then
                    Resultado = SendCmdToLast("i00" & Mid(UCase(clinti), CantLineasDir - 13 + 1, CantLineasDir), 50)
                End If


                ' An empty serialprt1 is printed as "N/A" on the "iI*" line.
                If serialprt1 = "" Then serialprt1 = "N/A"


                ' A failure in these three lines only sets PFNerror. That flag is checked once,
                ' after the address and phone lines.
                Resultado = SendCmdToLast("iF*" & Left(nota1, 15), 50)
                If Resultado = False Then PFNerror = True

                ' The first 6 and the last 2 characters of nota2 are joined. Example: "ABCDEFGHIJ"
                ' is sent as "iD*ABCDEFIJ". A value shorter than 8 characters repeats some of its
                ' characters.
                Resultado = SendCmdToLast("iD*" & Left(nota2, 6) & Right(nota2, 2), 50)
                If Resultado = False Then PFNerror = True

                Resultado = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
                If Resultado = False Then PFNerror = True

                ' The address is a single line cut to 38 characters, with no continuation line as
                ' in the sale routine.
                If Not diri = Nothing Then
                    Clicod += 1 'no obvio si se usa para algo lo aumento
                    Resultado = SendCmdToLast("i" & Format(Clicod, "00") & Left(diri, CantLineasDir), 50)
                End If
                If Not tili = Nothing Then
                    Clicod += 1
                    Resultado = SendCmdToLast("i" & Format(Clicod, "00") & Left("Tlf: " & tili, CantLineasDir), 50)
                End If
                Thread.Sleep(50)
                If PFNerror = True Then
                    BIO_CancelTR()
                    Return False
                End If

                'Detalle de la venta
                For s = 0 To Obje.Rows.Count - 1

                    ' The credit note uses digit markers. Entries 0, 4 and 5 and any unmatched tax
                    ' name give "0", and entries 1 to 3 give "1" to "3".
                    If Obje.Item(5, s).Value = DevTaxNameSTR(0) Then
                        tasa = "0"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(1) Then
                        tasa = "1"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(2) Then
                        tasa = "2"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(3) Then
                        tasa = "3"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(4) Then
                        tasa = "0"c
                    ElseIf Obje.Item(5, s).Value = DevTaxNameSTR(5) Then
                        tasa = "0"c
                    Else
                        tasa = "0"c
                    End If

                    If IsNumeric(Obje.Item(16, s).Value) Then
                        mon_Desc = CDbl(Obje.Item(16, s).Value)
                    Else
                        mon_Desc = 0
                    End If
                    PrecioI = CDbl(Obje.Item(3, s).Value)
                    MontoItem = PrecioI * CDbl(Obje.Item(0, s).Value)
                    Dim Descripcion As String = CStr(Obje.Item(2, s).Value)
                    If Fis1 Then
                        Descripcion = Obje.Item(1, s).Value.ToString & "-" & Obje.Item(2, s).Value

                    End If
                    ' A row with a quantity of zero or less sends no item command here. Its
                    ' discount, lot, warranty and serial lines are still sent.
                    If CDbl(Obje.Item(0, s).Value) <= 0 Then

                    Else
                        Dim Precio As String = Replace(Replace(Format(PrecioI, IdBsFormat), ",", ""), ".", "")
                        Dim Sprod As String = Replace(Replace(Format(CDbl(Obje.Item(0, s).Value), "00000.000"), ",", ""), ".", "")
                        Dim CodigoI As String = cmdNotaC & tasa & Precio & Sprod & Left(ReemP(Descripcion), LimiteCarac)
                        Dim yiyi As Integer = 0
                        Resultado = SendCmdToLast(CodigoI, 50)


                        Do

                            Thread.Sleep(20)
                            yiyi = yiyi + 1
                        Loop Until Resultado Or yiyi = 30
                        If yiyi >= 30 And Not Resultado Then
                            TotalWorkBs = MontoItem
                            BIO_GetReadStatus()
                            BIO_CancelTR()
                            Return False
                        End If
                    End If


                    If mon_Desc > 0 Then
                        Dim dsc1 As String = Format(mon_Desc, "00.00")
                        Resultado = SendCmdToLast("p-" & Replace(Replace(dsc1, ",", ""), ".", ""), 50)
                        Thread.Sleep(50)
                        If Resultado = False Then
                            BIO_CancelTR()
                            Return False
                        End If
                    End If

                    If Fis3 And Descripcion.Length > LimiteCarac Then Resultado = SendCmdToLast("@" & Mid(Descripcion, LimiteCarac + 1, LimiteCarac), 50) 'lineas adicionales de detalle
                    If Fis7 And Not CStr(Obje.Item(18, s).Value) = "" And Not CStr(Obje.Item(19, s).Value) = "" Then
                        Dim infoPm As String = "Lote # " & Obje.Item(18, s).Value & "-" & Obje.Item(19, s).Value
                        Resultado = SendCmdToLast("@" & Left(infoPm, LimiteCarac), 50) 'Numero de lote e info sobre lote
                    End If

                    If Fis2 And Obje.Item(7, s).Value <> Nothing Then Resultado = SendCmdToLast("@ Garantia: " & Left(CStr(Obje.Item(7, s).Value), LimiteCarac), 50) 'Lineas sobre garantias


                    If Not Trim(CStr(Obje.Item(10, s).Value)) = Nothing And Not PREPARAsERIAL Then
                        Dim arrSerial() As String = Split(CStr(Obje.Item(10, s).Value), "#")
                        Dim iSeri As Integer
                        For iSeri = LBound(arrSerial) To UBound(arrSerial) - 1
                            Resultado = SendCmdToLast("@" & Left("S/N: " & arrSerial(iSeri), LimiteCarac), 50)
                            Thread.Sleep(20)
                        Next iSeri
                    End If
                Next s

                ' Command "3" after all rows. A failure cancels the transaction, as in the sale
                ' routine.
                Resultado = SendCmdToLast("3", 50)

                Thread.Sleep(50)
                If Not Resultado Then
                    BIO_CancelTR()
                    Return False
                End If
                ' The barcode step matches the sale routine, with the same flags, argument "y" and
                ' an empty-result check.
                If Fis5 Then
                    If SIcodigobarra Then
                        Dim cod_barr, nombrecod As String
                        nombrecod = "y"
                        cod_barr = BIO_CodigoBarra(PedNum, nombrecod)
                        If Not cod_barr = "" Then
                            Resultado = SendCmdToLast(cod_barr, 50)

                        End If


                    End If
                End If

                'SE EJECUTA EL DESCUENTO
                If prdes > 0 Then
                    Dim ddes As String = Format(prdes, "00.00")
                    Resultado = SendCmdToLast("p-" & Replace(Replace(ddes, ",", ""), ".", ""), 50)
                    Thread.Sleep(50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                'SE EJECUTA EL RECARGO
                If prRec > 0 Then
                    Dim rrec As String = Format(prRec, "00.00")
                    Resultado = SendCmdToLast("p+" & Replace(Replace(rrec, ",", ""), ".", ""), 50)
                    Thread.Sleep(50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                '############################################


                Dim bb As String = "CONTADO"
                ' The footer is built as in the sale routine, but without the FisMsgDynamic lines.
                If Cond_pago Then bb = Left("CREDITO, Vence: " & FechaVence, CantLineasDir)

                Dim cdd As String = ""
                cdd = "Pedido: " & PedNum & " " & bb & " "
                Cli += 1
                If RTrim(cdd).Length > CantLineasDir Then Resultado = SendCmdToLast("i" & Format(Cli, "00") & "Pedido: " & PedNum, 50) : Cli += 1 : cdd = bb
                Resultado = SendCmdToLast("i" & Format(Cli, "00") & Left(cdd, CantLineasDir), 50)
                If mensajeNuevo.Length > 2 Then
                    Cli += 1
                    Resultado = SendCmdToLast("i" & Format(Cli, "00") & Left(mensajeNuevo.ToUpper(), CantLineasDir), 50)
                End If

                ' Here a failed "109" cancels at once instead of only setting PFNerror.
                If Cond_pago Then
                    Resultado = SendCmdToLast("109", 50)
                    Thread.Sleep(50)
                    If Resultado = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                Else
                    'CANCELACION DE ESTA FORMA    det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar
                    If Not BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0) Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Reached only after a successful close. PFNerror can still be True from earlier
                ' state. In that case, a status read that reports no error makes the function end
                ' with the default False and no cancel.
                If Not PFNerror Then
                    BIO_Closeport()
                    Return True
                Else
                    If BIO_GetReadStatus() Then BIO_CancelTR() : Return False
                End If
            Catch ex As Exception
                ' The exception path is the same as in the sale routine: message, cancel, PFNerror
                ' set, and False returned.
                MsgBox("Ocurrió un Error durante la facturación, " & ChrW(161) & "Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True
                Return False
            End Try
        End If
    End Function


End Class
