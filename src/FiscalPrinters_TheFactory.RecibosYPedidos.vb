' Prints non-fiscal documents through the BIO_ printer routines: a POS receipt read from a text
' file, a payment receipt, an order listing from a DataGridView, a single free-text line, and a
' raffle coupon. Every routine follows the same order: BIO_Iniciopts, then BIO_CancelTR when
' BIO_GetReadStatus reports True, then an opening command ("80$" or "80*"), body lines prefixed
' "800", and a closing "810" command before BIO_Closeport. Only the opening and closing command
' results decide the Boolean returned; a failed opening closes the port and returns False.
' Exceptions are caught and end with BIO_CancelTR and False.
Imports System.Text
Imports Clinicas.FiscalPrinters_TheFactory
Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Prints each line of the text file whose path is detmon, cut to isizes characters, and
    ''' returns True only when the closing command succeeds.
    ''' </summary>
    Friend Function BIO_ReciboPOS(detmon As String, isizes As Short) As Boolean

        Dim mStrIVA As String = ""
        Dim mreturn As Boolean = False
        Dim iLinea1 As Integer
        Dim yy As Boolean, MStringE As String
        Dim myRet As Boolean
        Dim errGet As Integer

        ' The port setup and the cancel of any pending state happen before the path is checked, so
        ' they run even when the function exits early.
        BIO_Iniciopts()

        If (BIO_GetReadStatus() = True) Then
            BIO_CancelTR()
        End If

        ' In VB, a String compared with Nothing also matches "", so an empty path ends here and
        ' the function returns its default False.
        If detmon = Nothing Then
            Exit Function
        End If

        Try


            Dim MYFILE As String
            MYFILE = detmon
            ' A missing file returns False without sending anything to the printer.
            If Not My.Computer.FileSystem.FileExists(MYFILE) Then
                BIO_ReciboPOS = False
                Exit Function
            End If

            'ingresa linea por linea a sDataDevice
            Dim sDataDevice As New StringBuilder

            sDataDevice.Length = 0
            Dim nLine As String

            Try
                ' The file is read through VB file number 1. Each line gets a "|" terminator so
                ' the whole file can be split back into lines later.
                FileOpen(1, MYFILE, OpenMode.Input)
                Dim mylastmsg(6) As String
                Do Until EOF(1)
                    nLine = LineInput(1)
                    sDataDevice.Append(nLine + "|")
                Loop

                FileClose(1)
            Catch ex As Exception
                ''Falla de Apertura
                Throw
            Finally
                FileClose(1)
            End Try
            ' An empty file leaves the buffer empty (a read error goes to the outer Catch). Comparing
            ' with Nothing treats "" as equal, so the function returns False without printing lines.
            If sDataDevice.ToString() = Nothing Then
                Exit Function
            End If
            Dim alldata() As String
            ' An extra "|" is added before splitting. For "a|b|" the result is "a|b||", which
            ' splits into "a", "b", "", "". The loop below stops one short of UBound, so it prints
            ' "a", "b" and one empty line.
            alldata = Split(sDataDevice.ToString + "|", Delimiter:="|")

            ' This is the opening command. If it fails, the port is closed and the function
            ' returns False.
            yy = SendCmdToLast("80$   ", 50)
            If yy = False Then
                BIO_Closeport()
                Exit Function
            End If
            ' Start Display POS Text ""
            For iLinea1 = 0 To (UBound(alldata) - 1)
                ' A failed line increments errGet but does not stop the loop. The result depends
                ' only on the closing command below.
                yy = SendCmdToLast("800" + Left(alldata(iLinea1), isizes), 50)
                If yy = False Then
                    errGet += 1
                End If
            Next
            ' Sends one blank body line before the closing command. Its result is not checked.
            SendCmdToLast("800     ", 50)
            yy = SendCmdToLast("810   ", 50)

            myRet = False

            ' When the closing command fails, the status is read again and False is returned.
            ' Either way the port is closed afterwards.
            If yy = False Then
                BIO_GetReadStatus()
                myRet = False
            Else
                myRet = True
            End If

            BIO_Closeport()
            BIO_ReciboPOS = myRet
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            BIO_ReciboPOS = False
        End Try
    End Function

    ''' <summary>
    ''' Prints a payment receipt. Each line pairs a label field of a new ReciboDatos with the
    ''' matching value field of alldata, which must convert to ReciboDatosInlude.
    ''' </summary>
    Friend Function BIO_ReciboPago(NroRecibo As Integer, alldata As Object, isizes As Short) As Boolean
        Dim mStrIVA As String = ""
        Dim mreturn As Boolean = False
        Dim iLinea1 As Integer
        Dim yy As Boolean, MStringE As String
        Dim myRet As Boolean
        Dim errGet As Integer

        BIO_Iniciopts()


        If (BIO_GetReadStatus = True) Then
            Call BIO_CancelTR()
        End If

        Try
            Dim linealetras As Integer
            Dim largo As Integer
            Dim contador As Integer
            Dim auxo As String
            Dim contador2 As Integer
            Dim inicio As Integer
            Dim salto As Integer
            Dim nombrebuscador As String
            Dim pagoreporte As ReciboDatos = New ReciboDatos
            ' An implicit conversion: if alldata is not a ReciboDatosInlude, the exception goes to
            ' the Catch and the function returns False.
            Dim pagodivisar As ReciboDatosInlude = alldata

            ' The header joins the receipt label with ModMain.NreciboX, converted with Val and
            ' padded to six digits. For example, "42" becomes "000042". Only this command's result
            ' is checked; later yy values are overwritten.
            yy = SendCmdToLast("80*" + Microsoft.VisualBasic.Left(pagoreporte.reciboNro + CStr(Microsoft.VisualBasic.Format(Val(ModMain.NreciboX), "000000")), isizes), 50) '2)

            If yy = False Then
                BIO_Closeport()
                Exit Function
            End If

            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.nombre, isizes), 50)
            yy = SendCmdToLast("80*" + Microsoft.VisualBasic.Left(pagodivisar.nombre, isizes), 50) '3
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.rifCedula & " " + pagodivisar.rifCedula, isizes), 50) '4
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.concepto, isizes), 50) '5
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagodivisar.concepto, isizes), 50) '6
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.fechaEmite & " " + pagodivisar.fechaEmite, isizes), 50) '7
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.horaEmite & " " + pagodivisar.horaEmite, isizes), 50) '8
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.ambitoDocumento, isizes), 50) '9
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagodivisar.ambitoDocumentos, isizes), 50) '10
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.numeroDocumento, isizes), 50) '11
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagodivisar.numeroDocumento, isizes), 50) '12
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.monedaDoc & " " + pagodivisar.monedaDoc, isizes), 50) '13
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.tasaCambioMoneda & " " + pagodivisar.tasaCambioMoneda, isizes), 50) '14

            ' The five amount and date lines are each printed only when the value field is
            ' non-empty. The label is always paired with the value on one line.
            If pagodivisar.fechaInicio <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.fechaInicio & " " + pagodivisar.fechaInicio, isizes), 50) '15
            End If

            If pagodivisar.totalDeudaInicial <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.totalDeudaInicial & " " + pagodivisar.totalDeudaInicial, isizes), 50) '16
            End If
            If pagodivisar.totalPagosPrevios <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.totalPagosPrevios & " " + pagodivisar.totalPagosPrevios, isizes), 50) '17
            End If
            If pagodivisar.totalRecibo <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.totalRecibo & " " + pagodivisar.totalRecibo, isizes), 50) '18
            End If
            If pagodivisar.totalDeuda <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.totalDeuda & " " + pagodivisar.totalDeuda, isizes), 50) '19
            End If

            If pagodivisar.listadoPagosCodif <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.titulodeMediosPagosCobros, isizes), 50) '18
                ' listadoPagosCodif holds payment entries separated by " -!>". Each entry's "|"
                ' fields are joined back with "-" after each field, so "A|100" becomes "A-100-".
                Dim Listadoglobal() As String = Split(pagodivisar.listadoPagosCodif, Delimiter:=" -!>")
                For iLinea1 = 0 To UBound(Listadoglobal)
                    Dim detmon() As String = Split(Listadoglobal(iLinea1), Delimiter:="|")
                    Dim iLinea3 As Integer
                    Dim totaser_ As String = ""
                    For iLinea3 = 0 To UBound(detmon)
                        totaser_ = totaser_ & detmon(iLinea3) & "-"
                    Next
                    If totaser_ <> "" Then
                        ' The first isizes characters are printed here. The loop below prints the
                        ' rest in isizes-wide chunks.
                        yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(totaser_, isizes), 50)
                        If totaser_.Length > isizes Then
                            inicio = isizes + 1
                            ' contador counts characters past the first chunk, and contador2 flags
                            ' that a chunk is due. Trace with isizes 10, a 25-char entry and
                            ' contador starting at 0: contador reaches 9 at position 19, so
                            ' position 20 prints characters 11–20. Position 25 is the string end,
                            ' so it prints characters 21–25.
                            For largo = isizes + 1 To totaser_.Length
                                If contador = isizes - 1 Or largo = totaser_.Length Then
                                    contador2 = 1
                                    contador = 0
                                Else
                                    contador = contador + 1
                                End If

                                If contador2 = 1 Then
                                    yy = SendCmdToLast("800" + Microsoft.VisualBasic.Mid(totaser_, inicio, isizes), 50)
                                    inicio = inicio + isizes
                                    contador2 = 0
                                End If

                            Next
                        End If
                    End If
                Next
            End If
            ' Both total fields are printed again on separate lines, followed by the company name
            ' and RIF, before the closing command.
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagoreporte.totalRecibo, isizes), 50) '18

            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(pagodivisar.totalRecibo, isizes), 50) '18

            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(ModMain.NombreEmpresa.ToString + " - " + ModMain.RifEmpresa.ToString(), isizes), 50)

            yy = SendCmdToLast("810   ", 50)
            Dim myRet3 As Boolean
            myRet3 = False
            If yy = False Then
                BIO_GetReadStatus()
                myRet3 = False
            Else
                myRet3 = True
            End If
            BIO_Closeport()
            BIO_ReciboPago = myRet3
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            BIO_ReciboPago = False
        End Try
    End Function

    ''' <summary>
    ''' Prints an order listing: header lines, one or two lines per DataGridView row, and a
    ''' right-aligned total. Obji must convert to DataGridView.
    ''' </summary>
    Friend Function BIO_Pedidos(npedido As String, Obji As Object, n2 As String, n3 As String,
                            n4 As String, n5 As String, n6 As String,
                            prdes As Double, Tot_Desc As Double,
                            prRec As Double, Tot_Recargo As Double,
                            SubTotal As Double, TotalDoc As Double,
                            b1 As Double, b2 As Double,
                            b3 As Double, be As Double,
                            i1 As Double, i2 As Double, i3 As Double, isizes As Short) As Boolean

        Dim mStrIVA As String = ""
        Dim mreturn As Boolean = False
        Dim iLinea1 As Integer

        Dim yy As Boolean, MStringE As String


        BIO_Iniciopts()
        If (BIO_GetReadStatus = True) Then
            Call BIO_CancelTR()
        End If

        Dim grDataView As DataGridView
        Dim myRet As Boolean

        Dim errGet As Integer
        grDataView = Obji

        Try
            ' The order number is sent without truncation to isizes, unlike most later lines.
            yy = SendCmdToLast("80$" + "PEDIDO #: " & npedido, 50)
            If yy = False Then
                BIO_Closeport()
                Exit Function
            End If

            '1 regla de impresion
            yy = SendCmdToLast("800" + Strings.StrDup(isizes, "-"), 50)
            '2 
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(ModMain.IDpais.ToString & ": " + n2, isizes), 50)
            '3 
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("CLIENTE: " + n3, isizes), 50)
            '4 
            yy = SendCmdToLast("800" & "EQUIPO: " + ModMain.YoSoy, 50)

            ' Comparing with Nothing also matches "", so the operator line is skipped when the
            ' value is empty.
            If ModMain.OperadorDiariodeTurno <> Nothing Then
                yy = SendCmdToLast("800OPERADOR DE CAJA: " & ModMain.OperadorDiariodeTurno, 50)
            End If

            yy = SendCmdToLast("800" + Strings.StrDup(isizes, "-"), 50)

            ''titulo
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("Descripción de Items", isizes), 50)
            Dim alternanro As Double
            Dim orizinal As Double
            Dim alternaizq As Double
            Dim TotalLinea As Double
            Dim precioit As Double
            Dim porcent As Double
            Dim ajusteiva As String



            For iLinea1 = 0 To grDataView.Rows.Count - 1
                ajusteiva = ""
                ' Column 5 is matched against DevTaxNameSTR entries 0 to 4. Entry 0 and any
                ' unmatched value give "(E)", entries 1 to 3 give Iva1, Iva2 or Iva3 with "%", and
                ' entry 4 gives "0%".
                If (grDataView.Item(5, iLinea1).Value = DevTaxNameSTR(0)) Then
                    ajusteiva = "(E)"
                ElseIf (grDataView.Item(5, iLinea1).Value = DevTaxNameSTR(1)) Then
                    ajusteiva = ModMain.Iva1 & "%"
                ElseIf (grDataView.Item(5, iLinea1).Value = DevTaxNameSTR(2)) Then
                    ajusteiva = ModMain.Iva2 & "%"
                ElseIf (grDataView.Item(5, iLinea1).Value = DevTaxNameSTR(3)) Then
                    ajusteiva = ModMain.Iva3 & "%"
                ElseIf (grDataView.Item(5, iLinea1).Value = DevTaxNameSTR(4)) Then
                    ajusteiva = 0 & "%"
                Else
                    ajusteiva = "(E)"
                End If
                porcent = 0
                ' Column 16 is used as a discount percent only when numeric; otherwise it counts
                ' as 0.
                If (IsNumeric(grDataView.Item(16, iLinea1).Value) = True) Then
                    porcent = grDataView.Item(16, iLinea1).Value
                End If
                ' Net price is column 3 less the percent. For example, 200 at 10% gives 180, and
                ' with a quantity of 2 in column 0, TotalLinea is 360.
                precioit = grDataView.Item(3, iLinea1).Value - (grDataView.Item(3, iLinea1).Value * porcent / 100)
                TotalLinea = precioit * grDataView.Item(0, iLinea1).Value


                Dim cadena As String


                ' Column 2 is the description. When ModMain.Fis1 is True, column 1 and a "-" are
                ' put in front of it.
                cadena = grDataView.Item(2, iLinea1).Value

                ''Concatenando el Serial

                If ModMain.Fis1 = True Then
                    cadena = grDataView.Item(1, iLinea1).Value.ToString() + "-" & grDataView.Item(2, iLinea1).Value
                End If


                Dim mGravalineaE As String = "(G)"


                If ajusteiva = "(E)" Then
                    mGravalineaE = "(E)"
                End If


                ' A quantity of zero or less prints only the description. Otherwise the quantity
                ' goes through My_Formati and is put before the description.
                If grDataView.Item(0, iLinea1).Value <= 0 Then
                    yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(cadena, isizes), 50)
                Else
                    mStringE = ModMain.My_Formati(grDataView.Item(0, iLinea1).Value, 3, 0) & " " + cadena
                    yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(mStringE, isizes), 50)
                End If

                ' A discount line follows the item when its percent is above zero.
                If porcent > 0 Then
                    yy = SendCmdToLast("800Descuento en Producto " & porcent & "% ", 50)
                End If

            Next

            'titulo 
            yy = SendCmdToLast("800" + Strings.StrDup(isizes, "-"), 50)
            yy = SendCmdToLast("800" + Strings.StrDup(isizes, "-"), 50)

            Dim s As String
            s = "800"
            ' The label is padded and cut to isizes-19 characters, then two spaces, then the
            ' currency and amount right-aligned in 17 characters. With isizes 40 that gives
            ' 21+2+17 = 40. An isizes below 19 gives Left a negative length, which throws and
            ' reaches the Catch.
            yy = SendCmdToLast(s + Left("TOT** " + Space(isizes), isizes - 19) + "  " + Strings.Right(Space(17) + ModMain.Mone.ToString & Format((TotalDoc), "#,##0.00"), 17), 50)

            '''''precio final
            yy = SendCmdToLast("800" + Strings.StrDup(isizes, "-"), 50)

            Dim mreturn3 As Boolean

            mreturn3 = False
            ' Only this closing command decides the return value. The port is closed whether it
            ' succeeds or fails.
            yy = SendCmdToLast("810   ", 50)
            If yy = False Then
                BIO_GetReadStatus()
                mreturn3 = False
            Else
                mreturn3 = True
            End If

            BIO_Closeport()

            BIO_Pedidos = mreturn3

        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            BIO_Pedidos = False
        End Try

    End Function

    ''' <summary>
    ''' Prints textTest as one body line without truncation, followed by a blank line. Unlike the
    ''' other routines, its Catch shows no message box.
    ''' </summary>
    Friend Function BIO_PrintText(textTest As String) As Boolean
        Dim myRet As Boolean
        BIO_Iniciopts()
        If (BIO_GetReadStatus = True) Then
            Call BIO_CancelTR()
        End If
        Dim yy As Boolean

        Try
            ' The opening command must succeed, or the port is closed and False is returned.
            yy = SendCmdToLast("80$   ", 50)
            If yy = False Then
                BIO_Closeport()
                Exit Function
            End If
            yy = SendCmdToLast("800" + textTest, 50)
            SendCmdToLast("800     ", 50)

            yy = SendCmdToLast("810   ", 50)

            myRet = False
            If yy = False Then
                BIO_GetReadStatus()
                myRet = False
            Else
                myRet = True
            End If

            BIO_Closeport()
            BIO_PrintText = myRet
        Catch ex As Exception
            BIO_CancelTR()
            BIO_PrintText = False
        End Try
    End Function

    ''' <summary>
    ''' Prints a raffle coupon from a "|"-separated string. Index 0 is the invoice, 1 the amount, 2
    ''' the client, 3 the ID, 4 the address, 5 the phone, 6 the date, and 7 an optional printer
    ''' serial.
    ''' </summary>
    Friend Function BIO_CuponSorteoPRT(Detmon As String, isizes As Short) As Boolean
        Dim mreturn As Boolean = False
        Dim iLinea1 As Integer
        Dim yy As Boolean, MStringE As String

        BIO_Iniciopts()
        If (BIO_GetReadStatus = True) Then
            Call BIO_CancelTR()
        End If


        ' An empty or Nothing string returns False before anything is sent.
        If Detmon = Nothing Then
            Exit Function
        End If
        Dim myRet As Boolean
        Try
            Dim alldata() As String
            ' Fewer than eight fields make the index reads below throw. The Catch then shows the
            ' error and returns False.
            alldata = Split(Detmon, Delimiter:="|")


            yy = SendCmdToLast("80$   ", 50)
            If yy = False Then
                BIO_Closeport()
                Exit Function
            End If
            SendCmdToLast("800CUPON", 50)

            ''002Cliente: 000
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("CLIENTE: " + alldata(2), isizes), 50)
            ''003Cedula RI / 0: 000
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left(ModMain.IDpais.ToString & ": " + alldata(3), isizes), 50)
            ''004DIRECCION Fiscal
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("Dirección: " + alldata(4), isizes), 50)
            ''005Teléfono(s
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("Teléfono: " + alldata(5), isizes), 50)
            '
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("FACTURA: " + alldata(0) + " de Fecha: " + alldata(6), isizes), 50) 'Alignment. for Normaly ""
            ' The serial line is printed only when field 7 is non-empty.
            If alldata(7) <> "" Then
                yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("SERIAL IMPRESORA FISCAL: " + alldata(7), isizes), 50) 'Alignment. for Normaly ""
            End If
            ' The amount in field 1 is formatted with My_Formati using decTot and put after the
            ' currency symbol.
            yy = SendCmdToLast("800" + Microsoft.VisualBasic.Left("Monto de la Compra: " + ModMain.Mone.ToString & " " + ModMain.My_Formati(alldata(1), decTot, 1), isizes), 50) 'Alignment. for Normaly ""

            yy = SendCmdToLast("800     ", 50)
            Dim myRet2 As Boolean
            yy = SendCmdToLast("810   ", 50)

            myRet2 = False
            If yy = False Then
                BIO_GetReadStatus()
                myRet2 = False
            Else
                myRet2 = True
            End If
            ' A short pause runs after the closing command and before the port is closed.
            Threading.Thread.Sleep(30)
            BIO_Closeport()
            BIO_CuponSorteoPRT = myRet2
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            BIO_CuponSorteoPRT = False
        End Try
    End Function


End Class
