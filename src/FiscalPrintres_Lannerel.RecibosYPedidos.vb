' Builds and prints non-fiscal documents on the printer: a POS receipt read from a text file, a
' payment receipt, an order ticket taken from a grid, a single text line, and a raffle coupon.
' Every function follows the same sequence: BIO_Iniciopts, then BIO_CancelTR if BIO_GetReadStatus
' returns True, then an opening command with the "80" prefix, body lines prefixed "800", and a
' closing "810" command. The result is True only when the closing command succeeds. The results of
' the body lines are not checked. isizes is the printable width, and most lines are cut or padded
' to it. When an exception is caught, a message box is shown (except in BIO_PrintText),
' BIO_CancelTR runs, and the function returns False.
Imports System.Text

Imports System.IO.Ports


Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Prints each line of the text file at path detmon as one receipt line, cut to isizes
    ''' characters. It returns False for an empty path, a missing or empty file, or a failed opening
    ''' command.
    ''' </summary>
    Friend Function BIO_ReciboPOS(detmon As String, isizes As Short) As Boolean
        Dim Comando As Boolean = False

        Call BIO_Iniciopts()

        If BIO_GetReadStatus() Then BIO_CancelTR()
        ' For a String, the = Nothing comparison is also true for "", so an empty path returns
        ' False here.
        If detmon = Nothing Then
            Return False
        End If
        Try
            'Leer archivo de Relacion de Datos Impresora Fiscal
            Dim fileName As String = detmon

            If My.Computer.FileSystem.FileExists(fileName) = False Then

                Return False
            End If

            Dim objReader As StringBuilder = New StringBuilder
            objReader.Length = 0
            Dim Dt() As String
            Dim Texto As String

            Try
                'Vabrir Archivo
                FileOpen(1, fileName, OpenMode.Input, OpenAccess.Default)

                Dim itmp(6) As String

                ' A "|" is appended after every line, and the text is later split on "|". A file
                ' line that already contains "|" therefore prints as several receipt lines.
                Do While Not EOF(1)
                    Texto = LineInput(1)

                    objReader.Append(Texto & "|")
                Loop
                'Cerrar Archivo
                FileClose(1)
            Catch exx As Exception
                ' The rethrown exception reaches the outer Catch, so a read error shows the
                ' message box and cancels the transaction.
                Throw
            Finally
                FileClose(1)
            End Try

            ' A file with no lines leaves the builder empty, and "" compares equal to Nothing, so
            ' nothing is sent to the printer.
            If objReader.ToString = Nothing Then
                Return False
            End If

            'Procesar Datos Leidos
            Dt = Split(objReader.ToString & "|", "|")

            'Enviar
            'Abrir voucher
            Comando = SendCmdToLast("80$" & "   ", 50)

            If Comando = False Then

                Return False
            End If

            Dim itemscan As Integer = 0

            ' The extra "|" appended before the split leaves two empty elements at the end, and
            ' this loop stops one short of the last one. Lines "A","B" give "A|B||", which splits
            ' into A, B, "", "", so the loop sends A, B and one blank line.
            For x = 0 To UBound(Dt) - 1

                'imprimiendo linea codificada
                Comando = SendCmdToLast("800" & Left(Dt(x), isizes), 50)

                If Comando = False Then
                    itemscan += 1
                End If

            Next
            ' A blank spacer line is always sent after the file contents and before the closing
            ' command.
            SendCmdToLast("800     ", 50)
            'Cerrar voucher
            Comando = SendCmdToLast("810" & "   ", 50)

            Dim retorno0 As Boolean = False


            ' Only the closing command decides the result. Failed body lines, counted in itemscan,
            ' do not change it.
            If Comando = False Then
                BIO_GetReadStatus()
                retorno0 = False
            Else
                retorno0 = True
            End If

            Call BIO_Closeport()
            'IMPRESI Pos
            Return retorno0

        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Error al imprimir")
            Call BIO_CancelTR()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Prints a payment receipt. Each line pairs a text from a new ReciboDatos instance
    ''' (infofiscal) with the matching value from alldata (infodatos). Optional amounts are skipped
    ''' when empty, and the payment list is wrapped to the line width.
    ''' </summary>
    Friend Function BIO_ReciboPago(NroRecibo As Integer, alldata As Object, isizes As Short) As Boolean
        Dim Comando As Boolean = False


        Call BIO_Iniciopts()


        If BIO_GetReadStatus() Then BIO_CancelTR()


        Try
            Dim infofiscal As New ReciboDatos
            ' If alldata is not a ReciboDatosInlude, DirectCast throws inside the Try, so the
            ' caller gets False after the error message box.
            Dim infodatos As ReciboDatosInlude = DirectCast(alldata, ReciboDatosInlude)


            'Abrir voucher
            Comando = SendCmdToLast("80*" & Left(infofiscal.reciboNro & Format(Val(NreciboX), "000000"), isizes), 50)
            ' The opening line joins infofiscal.reciboNro with NreciboX formatted to six digits
            ' (42 becomes 000042) and is cut to isizes. If it fails, the function returns before
            ' any other line is sent.
            If Comando = False Then
                Return False
            End If


            SendCmdToLast("800" & Left(infofiscal.nombre, isizes), 50)
            SendCmdToLast("80*" & Left(infodatos.nombre, isizes), 50)

            SendCmdToLast("800" & Left(infofiscal.rifCedula & " " & infodatos.rifCedula, isizes), 50)

            SendCmdToLast("800" & Left(infofiscal.concepto, isizes), 50)
            SendCmdToLast("800" & Left(infodatos.concepto, isizes), 50)


            SendCmdToLast("800" & Left(infofiscal.fechaEmite & " " & infodatos.fechaEmite, isizes), 50)

            SendCmdToLast("800" & Left(infofiscal.horaEmite & " " & infodatos.horaEmite, isizes), 50)


            SendCmdToLast("800" & Left(infofiscal.ambitoDocumento, isizes), 50)
            SendCmdToLast("800" & Left(infodatos.ambitoDocumentos, isizes), 50)


            SendCmdToLast("800" & Left(infofiscal.numeroDocumento, isizes), 50)
            SendCmdToLast("800" & Left(infodatos.numeroDocumento, isizes), 50)

            SendCmdToLast("800" & Left(infofiscal.monedaDoc & " " & infodatos.monedaDoc, isizes), 50)
            SendCmdToLast("800" & Left(infofiscal.tasaCambioMoneda & " " & infodatos.tasaCambioMoneda, isizes), 50)


            ' Each of these optional lines is printed only when the infodatos value is not "".
            If infodatos.fechaInicio <> "" Then
                SendCmdToLast("800" & Left(infofiscal.fechaInicio & " " & infodatos.fechaInicio, isizes), 50)
            End If



            If infodatos.totalDeudaInicial <> "" Then
                SendCmdToLast("800" & Left(infofiscal.totalDeudaInicial & " " & infodatos.totalDeudaInicial, isizes), 50)
            End If


            If infodatos.totalPagosPrevios <> "" Then
                SendCmdToLast("800" & Left(infofiscal.totalPagosPrevios & " " & infodatos.totalPagosPrevios, isizes), 50)
            End If

            If infodatos.totalRecibo <> "" Then
                SendCmdToLast("800" & Left(infofiscal.totalRecibo & " " & infodatos.totalRecibo, isizes), 50)
            End If

            If infodatos.totalDeuda <> "" Then
                SendCmdToLast("800" & Left(infofiscal.totalDeuda & " " & infodatos.totalDeuda, isizes), 50)
            End If

            If infodatos.listadoPagosCodif <> "" Then
                SendCmdToLast("800" & Left(infofiscal.titulodeMediosPagosCobros, isizes), 50)
                Dim i As Integer
                Dim cTmp As Integer
                Dim vTmp As Integer

                ' Payment entries are separated by " -!>", and the fields inside each entry by
                ' "|".
                Dim Pagosx() As String = Split(infodatos.listadoPagosCodif, " -!>")

                For i = 0 To UBound(Pagosx)
                    Dim PagosT() As String = Split(Pagosx(i), "|")
                    Dim x As Integer
                    Dim body As String

                    body = ""
                    ' Every field, including the last, is followed by "-". "EFECTIVO|100" gives
                    ' "EFECTIVO-100-", so body is never empty once the loop has run.
                    For x = 0 To UBound(PagosT)
                        body = body & PagosT(x) & "-"
                    Next x
                    If body <> "" Then
                        SendCmdToLast("800" & Left(body, isizes), 50)
                        ' The rest of body is sent in chunks of up to isizes characters, and cTmp
                        ' starts again for every payment entry. With isizes 40 and a 50-character
                        ' body, characters 41 to 50 are sent once.
                        If body.Length > isizes Then
                            Dim ix = isizes + 1
                            cTmp = 0

                            For icx = ix To body.Length
                                ' A chunk is flushed when cTmp reaches isizes-1 or at the last
                                ' character. With isizes 10 and a 25-character body, the chunks
                                ' sent are characters 11–20 and 21–25.
                                If cTmp = isizes - 1 Or icx = body.Length Then
                                    vTmp = 1
                                    cTmp = 0
                                Else
                                    cTmp = cTmp + 1
                                End If

                                If vTmp = 1 Then
                                    SendCmdToLast("800" & Mid(body, ix, icx - ix + 1), 50)
                                    ix = icx + 1
                                    vTmp = 0
                                End If
                            Next icx


                        End If
                    End If

                Next

            End If


            ' The receipt total is printed again after the payment list, followed by a line with
            ' the company name and RIF.
            SendCmdToLast("800" & Left(infofiscal.totalRecibo, isizes), 50)
            SendCmdToLast("800" & Left(infodatos.totalRecibo, isizes), 50)

            SendCmdToLast("800" & Left(NombreEmpresa.ToString & " - " & RifEmpresa.ToString, isizes), 50)
            'Cerrar voucher
            Comando = SendCmdToLast("810" & "   ", 50)

            Dim retorno As Boolean = False

            ' As in the other functions, only the closing "810" result is returned.
            If Comando = False Then
                BIO_GetReadStatus()
                retorno = False
            Else
                retorno = True
            End If

            Call BIO_Closeport()
            'IMPRESION Pagos
            Return retorno

        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Error al imprimir")
            Call BIO_CancelTR()
            Return False
        End Try
    End Function
    ''DOCUMENTOS
    Friend Function BIO_Pedidos(npedido As String, Obji As Object, n2 As String, n3 As String, n4 As String, n5 As String, n6 As String, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, SubTotal As Double, TotalDoc As Double, b1 As Double, b2 As Double, b3 As Double, be As Double, i1 As Double, i2 As Double, i3 As Double, isizes As Short) As Boolean
        ' Prints an order ticket. The items come from the DataGridView in Obji, and the totals,
        ' discount, surcharge and tax figures are passed in by the caller, not recalculated here.
        Dim Comando As Boolean = False
        Dim prdesc As Double

        Call BIO_Iniciopts()


        If BIO_GetReadStatus() Then BIO_CancelTR()

        ' The cast runs before the Try, so an Obji that is not a DataGridView throws to the caller
        ' without a message box or BIO_CancelTR.
        Dim mDatosGrid As DataGridView = DirectCast(Obji, DataGridView)

        Try
            'Abrir voucher
            Comando = SendCmdToLast("80$" & "PEDIDO #: " & npedido, 50)
            ' The order number travels in the opening command itself ("PEDIDO #: " plus npedido).
            If Comando = False Then
                Return False
            End If

            ' Separator lines are exactly isizes dashes wide.
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            SendCmdToLast("800" & Left(IDpais.ToString & ": " & n2, isizes), 50)
            SendCmdToLast("800" & Left("CLIENTE: " & n3, isizes), 50)
            ' This line and the operator line are not cut to isizes, unlike the lines around them.
            SendCmdToLast("800" & "EQUIPO: " & YoSoy, 50)
            ' The operator line is skipped when OperadorDiariodeTurno is empty or Nothing.
            If OperadorDiariodeTurno <> Nothing Then
                SendCmdToLast("800" & "OPERADOR DE CAJA: " & OperadorDiariodeTurno, 50)
            End If
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            ' Column header: "Descrip..." takes 10 characters, and "Precio" is right-aligned in
            ' the remaining isizes-10. With isizes 40, the header is 10 + 30 = 40 characters.
            SendCmdToLast("800" & Left("Descrip...", 10) & Right(Space(isizes - 10) & "Precio", isizes - 10), 50)

            For i = 0 To mDatosGrid.Rows.Count - 1

                Dim Grabai, Gconti As Double
                Dim tmonP As String


                ' Column 5 holds the tax name. It is matched against DevTaxNameSTR(0..4), and any
                ' unmatched name counts as exempt "(E)". The computed percentage is used only to
                ' choose between "(E)" and "(G)".
                If mDatosGrid.Item(5, i).Value = DevTaxNameSTR(0) Then
                    tmonP = "(E)"
                ElseIf mDatosGrid.Item(5, i).Value = DevTaxNameSTR(1) Then
                    tmonP = Iva1 & "%"
                ElseIf mDatosGrid.Item(5, i).Value = DevTaxNameSTR(2) Then

                    tmonP = Iva2 & "%"
                ElseIf mDatosGrid.Item(5, i).Value = DevTaxNameSTR(3) Then

                    tmonP = Iva3 & "%"
                ElseIf mDatosGrid.Item(5, i).Value = DevTaxNameSTR(4) Then
                    tmonP = 0 & "%"
                Else
                    tmonP = "(E)"
                End If
                ' prdesc lives outside the loop and is taken from column 16 when it is numeric, so a
                ' non-numeric cell means no discount for the row.
                If IsNumeric(mDatosGrid.Item(16, i).Value) Then prdesc = mDatosGrid.Item(16, i).Value Else prdesc = 0
                ' The discounted unit price is column 3 less column 16 percent, and the line total
                ' multiplies it by column 0. A price of 100 with a 15% discount gives 85, and with
                ' column 0 set to 2 the total is 170.
                Gconti = mDatosGrid.Item(3, i).Value - (mDatosGrid.Item(3, i).Value * prdesc / 100)
                Grabai = CDbl(Gconti * mDatosGrid.Item(0, i).Value)

                Dim dt As String = mDatosGrid.Item(2, i).Value


                ' When Fis1 is True, the description is prefixed with column 1 and a dash.
                If Fis1 = True Then
                    dt = (mDatosGrid.Item(1, i).Value.ToString & "-" & mDatosGrid.Item(2, i).Value)
                End If

                ' Every non-exempt row is marked "(G)", including rows whose tax name matched
                ' DevTaxNameSTR(4) (0%).
                Dim dote As String = "(G)"
                If tmonP = "(E)" Then
                    dote = "(E)"
                End If
                ' Rows where column 0 is zero or negative print only the description, with no
                ' amounts.
                If mDatosGrid.Item(0, i).Value <= 0 Then
                    SendCmdToLast("800" & Left(dt, isizes), 50)
                Else


                    ' Wide layout: 9 (quantity) + 1 + (isizes-44) (description) + 1 + 3 (mark) + 1
                    ' + 14 (unit price) + 1 + 14 (total) adds up to exactly isizes.
                    If isizes > 77 Then
                        SendCmdToLast("800" & Right(Space(9) & My_Formati(mDatosGrid.Item(0, i).Value, 3, 0), 9) & " " & Left(dt.ToUpper & Space(isizes - 44), isizes - 44) & " " & dote & " " & Right(Space(14) & Format(Gconti, "#,##0.00"), 14) & " " & Right(Space(14) & Format(Grabai, "#,##0.00"), 14), 50)
                    Else
                        ' Narrow layout: (isizes-22) + 1 + 3 + 1 + 17 = isizes. A quantity of 1
                        ' prints one line. Other quantities first print a "qty x price" line, then
                        ' the description line with the row total.
                        If mDatosGrid.Item(0, i).Value = 1 Then
                            SendCmdToLast("800" & Left(dt & Space(isizes), (isizes - 22)) & " " & dote & " " & Right(Space(17) & Mone.ToString & Format(Gconti, "#,##0.00"), 17), 50)
                        Else

                            SendCmdToLast("800" & My_Formati(mDatosGrid.Item(0, i).Value, 3, 0) & " x " & Mone.ToString & Format(Gconti, "#,##0.00"), 50)
                            SendCmdToLast("800" & Left(dt & Space(isizes), (isizes - 22)) & " " & dote & " " & Right(Space(17) & Mone.ToString & Format(Grabai, "#,##0.00"), 17), 50)
                        End If
                    End If
                End If
                If prdesc > 0 Then
                    SendCmdToLast("800" & "Descuento en Producto " & prdesc & "% ", 50)
                End If


            Next

            'Subtotal
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            ' Summary lines use a label cut to isizes-18, a space, and a 17-character
            ' right-aligned amount, for a total of isizes characters.
            SendCmdToLast("800" & Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17), 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            'Si existe porc de descuento
            If prdes > 0 Then
                ' The "00.00" format pads the percentage, so 5 prints as "05.00".
                Dim formatedM As String = Format(prdes, "00.00")
                SendCmdToLast("800" & Left("DESCUENTO " & formatedM & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17), 50)

            End If

            'Si existe porc de Recargo
            If prRec > 0 Then
                Dim formatedM As String = Format(prRec, "00.00")
                SendCmdToLast("800" & Left("RECARGO " & formatedM & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17), 50)

            End If


            ' Exempt total and each tax base with its tax are printed only when the base is above
            ' zero. The tax amount is printed only together with its base.
            If be > 0 Then

                SendCmdToLast("800" & Left("TOTAL EXENTO " & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17), 50)
            End If

            If b1 > 0 Then

                SendCmdToLast("800" & Left("BI G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(b1, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Left("IVA G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(i1, "#,##0.00"), 17), 50)

            End If


            If b2 > 0 Then

                SendCmdToLast("800" & Left("BI G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(b2, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Left("IVA G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(i2, "#,##0.00"), 17), 50)
            End If

            If b3 > 0 Then

                SendCmdToLast("800" & Left("BI G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(b3, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Left("IVA G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & Mone.ToString & Format(i3, "#,##0.00"), 17), 50)
            End If
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            Dim DatosT As String = "800"

            ' The TOTAL line uses isizes-19 plus two spaces, so it is also isizes wide.
            SendCmdToLast(DatosT & Left("TOTAL " & Space(isizes), isizes - 19) & "  " & Right(Space(17) & Mone.ToString & Format(TotalDoc, "#,##0.00"), 17), 50)
            'Cerrar voucher
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            ' The ticket's success depends only on this closing command.
            Comando = SendCmdToLast("810" & "   ", 50)

            Dim retorno As Boolean = False

            If Comando = False Then
                BIO_GetReadStatus()
                retorno = False
            Else
                retorno = True
            End If
            Call BIO_Closeport()
            'IMPRESION factura2
            Return retorno
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Error al imprimir")
            Call BIO_CancelTR()

            Return False
        End Try


    End Function


    ''' <summary>
    ''' Prints textTest as a single line, not cut to any width, followed by a blank line.
    ''' </summary>
    Friend Function BIO_PrintText(textTest As String) As Boolean
        Dim Comando As Boolean = False

        Call BIO_Iniciopts()


        If BIO_GetReadStatus() Then BIO_CancelTR()

        Try

            'Abrir voucher
            Comando = SendCmdToLast("80$" & "   ", 50)
            If Comando = False Then
                Return False
            End If


            'imprimiendo linea codificada
            Comando = SendCmdToLast("800" & textTest, 50)

            ' The result of the text line is overwritten by the closing command, so a failed text
            ' line can still return True.
            SendCmdToLast("800     ", 50)

            'Cerrar voucher
            Comando = SendCmdToLast("810" & "   ", 50)

            Dim retorno As Boolean = False

            If Comando = False Then
                BIO_GetReadStatus()
                retorno = False
            Else
                retorno = True
            End If
            Call BIO_Closeport()
            'IMPRESION Pos
            Return retorno
        Catch ex As Exception
            ' Unlike the other functions, no message box is shown here. The transaction is
            ' cancelled and False is returned.
            Call BIO_CancelTR()

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a raffle coupon from the "|"-separated fields in Detmon.
    ''' </summary>
    Friend Function BIO_CuponSorteoPRT(Detmon As String, isizes As Short) As Boolean
        Dim Comando As Boolean = False

        Call BIO_Iniciopts()


        If BIO_GetReadStatus() Then BIO_CancelTR()
        If Detmon = Nothing Then
            Return False
        End If
        Try
            ' Fields by index: 0 invoice, 1 amount, 2 client, 3 ID, 4 address, 5 phone, 6 date, 7
            ' printer serial. With fewer than eight fields, the indexing throws inside the Try and
            ' the function returns False after the message box.
            Dim Dt() As String = Split(Detmon, "|")

            'Abrir voucher
            Comando = SendCmdToLast("80$" & "   ", 50)
            If Comando = False Then
                Return False
            End If

            SendCmdToLast("800" & "CUPON", 50)

            SendCmdToLast("800" & Left("CLIENTE: " & Dt(2), isizes), 50)
            SendCmdToLast("800" & Left(IDpais.ToString & ": " & Dt(3), isizes), 50)
            SendCmdToLast("800" & Left("Dirección: " & Dt(4), isizes), 50)
            SendCmdToLast("800" & Left("Teléfono: " & Dt(5), isizes), 50)
            SendCmdToLast("800" & Left("FACTURA: " & Dt(0) & " de Fecha: " & Dt(6), isizes), 50)

            ' The serial line is printed only when field 7 is not empty.
            If Dt(7) <> "" Then
                SendCmdToLast("800" & Left("SERIAL IMPRESORA FISCAL: " & Dt(7), isizes), 50)
            End If

            SendCmdToLast("800" & Left("Monto de la Compra: " & Mone.ToString & " " & My_Formati(Dt(1), decTot, 1), isizes), 50)

            SendCmdToLast("800" & "     ", 50)


            'Cerrar voucher
            Comando = SendCmdToLast("810" & "   ", 50)

            Dim retorno As Boolean = False

            If Comando = False Then
                BIO_GetReadStatus()
                retorno = False
            Else
                retorno = True
            End If
            ' A 30 ms pause separates the closing command from BIO_Closeport.
            System.Threading.Thread.Sleep(30)

            Call BIO_Closeport()
            'IMPRESI POS
            Return retorno
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Error al imprimir")
            Call BIO_CancelTR()

            Return False
        End Try

    End Function
End Class
