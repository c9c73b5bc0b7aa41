#Disable Warning IDE1006 ' Estilos de nombres
#Disable Warning BC42016 ' Conversión de "Double" a "Integer".
#Disable Warning BC42322 ' Duplicate 'Imports' statement
Partial Public Class FiscalPrintres_Lannerel

    '*******************************************************************
    '*******************************************************************
    '*     aqui empiezo con Las Impresoras Fiscales Biometrica  y   *
    '*        la Catalogo Rch                                        *
    '*                                                              *
    '***************************************************************
    '**************************************************************

    ''' <summary>
    ''' Imprimo el endoso del cheque colocado en el Slip.
    ''' </summary>
    Friend Function BIO_ChequeEndosoSlip(ByVal f1 As String, f2 As String, f3 As String, f4 As String, f5 As String, f6 As String, f7 As String, f8 As String, f9 As String) As Boolean
        ' In this file True from SendCmdToLast means the command went through. A False return
        ' aborts or is reported as failure.
        Dim bsError As Boolean = False

        BIO_Iniciopts()
        If BIO_GetReadStatus() Then BIO_CancelTR()

        Try
            Dim MyStatus As TfhkaNet.IF.VE.S6PrinterData = Impr_thfka.GetS6PrinterData

            ' Val gives 0 for an empty or non-numeric flag, so an unreadable status also counts as
            ' no cheque in the slip.
            If Val(MyStatus.Bit_Slip) <> 1 Then
                MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
                Return False
            End If

            'Envio el Slip Hacia adelante.
            bsError = SendCmdToLast(":1", 50)
            'Pauso el codigo un poco
            Threading.Thread.Sleep(50)
            If Not bsError Then
                Return False
            End If

            ' Empty fields are skipped, and a Nothing field compares equal to "" so it is skipped
            ' too. Each field is cut to 30 characters.
            If f1 <> "" Then
                'Imprimo el campo 1 de los 9
                bsError = SendCmdToLast("=1" & Left(f1, 30), 50)
            End If

            If f2 <> "" Then
                'Imprimo el campo 2 de los 9
                bsError = SendCmdToLast("=2" & Left(f2, 30), 50)
            End If

            If f3 <> "" Then
                'Imprimo el campo 3 de los 9
                bsError = SendCmdToLast("=3" & Left(f3, 30), 50)
            End If

            If f4 <> "" Then
                'Imprimo el campo 4 de los 9
                bsError = SendCmdToLast("=4" & Left(f4, 30), 50)
            End If

            If f5 <> "" Then
                'Imprimo el campo 5 de los 9
                bsError = SendCmdToLast("=5" & Left(f5, 30), 50)
            End If

            If f6 <> "" Then
                'Imprimo el campo 6 de los 9
                bsError = SendCmdToLast("=6" & Left(f6, 30), 50)
            End If

            If f7 <> "" Then
                'Imprimo el campo 7 de los 9
                bsError = SendCmdToLast("=7" & Left(f7, 30), 50)
            End If

            If f8 <> "" Then
                'Imprimo el campo 8 de los 9
                bsError = SendCmdToLast("=8" & Left(f8, 30), 50)
            End If

            If f9 <> "" Then
                'Imprimo el campo 9 de los 9
                bsError = SendCmdToLast("=9" & Left(f9, 30), 50)
            End If

            ' This result overwrites bsError, so the function's return depends only on this
            ' command. The field results above and the eject below do not change it.
            bsError = SendCmdToLast("[9" & Left(f9, 30), 50)

            'Saco El Slip
            SendCmdToLast(":0", 50)

            BIO_Closeport()

            If bsError Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            ' Any exception closes the port and returns False without a message.
            BIO_Closeport()
            Return False
        End Try
    End Function


    Friend Function BIO_ChequeRead() As String
        Dim contControl As Integer
        Dim bsError As Boolean = False

        BIO_Iniciopts()

        ' This status read sits outside the Try, so an exception here reaches the caller.
        Dim MyStatus As TfhkaNet.IF.VE.S6PrinterData = Impr_thfka.GetS6PrinterData

        If Val(MyStatus.Bit_Slip) <> 1 Then
            MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
            Return ""
        End If

        Dim cheque As String = ""
        Try
            bsError = SendCmdToLast("?", 50)
            If bsError Then
                'En el Próximo comando de status se le indica que 
                'Entre en modo de Verificar Cheque para que me vote 
                'El MICR y Me adjunte el cheque en el Campo 7 de Status
                Dim MyStatusICR As TfhkaNet.IF.VE.S7PrinterData = Impr_thfka.GetS7PrinterData
                ' The pause comes after the S7 read and before the port is closed.
                Threading.Thread.Sleep(50)
                BIO_Closeport()
                cheque = MyStatusICR.MICR
                ' This exact pattern is treated as a reversed cheque or an unreadable MICR line,
                ' and the user is asked to reinsert it.
                If cheque = "---????????-????-????-??-??????????-??-" Then
                    MsgBox("¡Coloque el Cheque Mirando el Lector MICR! e Intente de Nuevo", MsgBoxStyle.Information, "Cheque Alreves o Datos Invalidos")
                    Return ""
                End If
                ' Drops the first three characters and the last one, then marks unread positions
                ' with "*". For a 40-character line, Mid(…, 4, 36) keeps positions 4 to 39. A line
                ' shorter than 4 characters gives a negative length, which throws and ends in the
                ' Catch returning "".
                cheque = Replace(Mid(cheque, 4, cheque.Length - 4), "?", "*")
                Return cheque
            Else
                BIO_Closeport()
                Return ""
            End If


        Catch ex As Exception
            BIO_Closeport()
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Leo el Flag 21 para determinar si muestro Dos Decimales o Tres Decimales en Bancos Nacionales
    ''' </summary>
    Public Sub BIO_Checkflagf21()
        ' BIO_Checkflagf21 refreshes the flags before choosing. Example: with flag 1, 12.5 formats
        ' as "0000012.500".
        BIO_LeerFlagsAll()
        If VlFlag21 = 1 Then
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "0000000.000"
        ElseIf VlFlag21 = 2 Then
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "000000.0000"
        ElseIf VlFlag21 = 11 Then
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "000000000.0"
        ElseIf VlFlag21 = 12 Then
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "0000000000"
        ElseIf VlFlag21 = 30 Then
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "00000000000000.00"
        Else
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            IdBsFormat = "00000000.00"
        End If
    End Sub

    ''' <summary>
    ''' Unlike BIO_Checkflagf21, this does not call BIO_LeerFlagsAll and uses whatever VlFlag21
    ''' holds. The formats also differ: flags 11 and 12 get two decimals here, but one and none in
    ''' IdBsFormat.
    ''' </summary>
    Private Function DevFormatePayforFlag() As String
        Dim huila As String = "0000000000.00"
        If VlFlag21 = 1 Then
            '123,1234567
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "0000000.000"
        ElseIf VlFlag21 = 2 Then
            '1234,12345678
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "000000.0000"
        ElseIf VlFlag21 = 11 Then
            '12345678,12
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "00000000000.00"
        ElseIf VlFlag21 = 12 Then
            '1234567890,00
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "000000000000.00"
        ElseIf VlFlag21 = 30 Then
            '12345.67890123456789
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "000000000000000.00"
        Else
            'Formateo la Data que viene de la Base de Datos para Mostrarla en el Grid
            huila = "0000000000.00"
        End If
        Return huila
    End Function

    ''' <summary>
    ''' Leo el Status S2 para el Retorno de la cantidad de Pagos para determinar si necesito hacer la impresion 
    ''' de la forma de pago bolivares al final de los Pagos, solo aplica para toda Maquina que tenga Flag 21
    ''' activo y en Bs. Si no es el Flag 21 en bs, entonces Autorizan los Bancos a Imprimir la Forma de Pago.
    ''' </summary>
    Friend Function BIO_ReadStatusS2Invoice(ByVal Nquedevuelvo As Integer) As String
        ' Does not open or close the port itself. Any exception returns "ER", so callers must test
        ' for it before converting the result to a number.
        Try
            Dim bsRespuesta As String
            Dim MyStatus As TfhkaNet.IF.VE.S2PrinterData = Impr_thfka.GetS2PrinterData
            Threading.Thread.Sleep(50)
            ' 1 returns payments made, 2 returns article count, and any other value returns amount
            ' payable.
            If Nquedevuelvo = 1 Then
                bsRespuesta = MyStatus.NumberPaymentsMade
            ElseIf Nquedevuelvo = 2 Then
                bsRespuesta = MyStatus.QuantityArticles
            Else
                bsRespuesta = MyStatus.AmountPayable
            End If
            Return bsRespuesta
        Catch ex As Exception
            Return "ER"
        End Try
    End Function

    ''' <summary>
    ''' Imprimo el informe del operador y el cuadre de caja.
    ''' </summary>
    Friend Function BIO_Operador(isizes As Short, parametros As String) As Boolean
        Dim bsError As Boolean = False

        BIO_Iniciopts()
        If BIO_GetReadStatus() Then BIO_CancelTR()

        Try
            ' Fields 1 to 39 are read and field 0 is not used, so parametros needs at least 40
            ' pieces. Fewer pieces, or a non-numeric piece reaching CDbl, throws and ends in the
            ' Catch. Field layout: 1 operator, 2 and 3 session start and close, 4–6 cash fund, 7–9
            ' cash balance, 13–15 income, 16–18 outflows, 19–21 cash, 22–24 debit, 25–27 credit,
            ' 28–30 transfers, 37–39 Pago Movil, 31 receivables, 32 credit notes, 33 cheques, 34
            ' withholdings, 36/10/11 balance totals, 12 grand total. Each triple is Mone, Monex1,
            ' Monex2.
            Dim Newdatosfiscal As String() = Split(parametros, "|")
            'Envio el titulo
            bsError = SendCmdToLast("80$" & Left("INFORME OPERADOR " & Newdatosfiscal(1), isizes), 50)
            If Not bsError Then
                Return False
            End If

            ' The date text is not truncated to isizes.
            SendCmdToLast("800" & "Fecha de Reporte: " & My.Forms.Main.LblFecaja.Text, 50)
            '----------------------------------------------------------------------------------------
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            SendCmdToLast("800" & "Operador: " & Newdatosfiscal(1), 50)
            'Envio la inicio y fin de sesion del Vendedor.
            SendCmdToLast("800" & "Inicio: " & Newdatosfiscal(2), 50)
            SendCmdToLast("800" & "Cierre: " & Newdatosfiscal(3), 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            '------------------------------------------------------------------------------------------------
            'Envio las tasas de cambio del día
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Then
                ' Amount lines are built as isizes−18 label characters, a space, and 17
                ' right-aligned value characters, so they total isizes. With isizes 40 that is 22
                ' + 1 + 17. An isizes below 18 makes Left throw. Values longer than 17 characters
                ' lose their leading characters.
                SendCmdToLast("800" & Left("TASA DE CAMBIO " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex1.ToString), decTot, 1), 17), 50)
            End If

            If DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                SendCmdToLast("800" & Left("TASA DE CAMBIO " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex2.ToString), decTot, 1), 17), 50)
            End If

            ' This separator is printed only when at least one exchange-rate line was printed.
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Or DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            End If

            ' CDbl uses the current culture, so the values must be written with its decimal
            ' separator.
            If CDbl(Newdatosfiscal(4)) > 0 Then
                SendCmdToLast("800" & Left("Fondo de Caja en " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(4), 17), 50)
            End If

            If CDbl(Newdatosfiscal(5)) > 0 Then
                SendCmdToLast("800" & Left("Fondo de Caja en " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(5), 17), 50)
            End If

            If CDbl(Newdatosfiscal(6)) > 0 Then
                SendCmdToLast("800" & Left("Fondo de Caja en " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(6), 17), 50)
            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            If CDbl(Newdatosfiscal(7)) > 0 Then
                SendCmdToLast("800" & Left("Saldo Efectivo en " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(7), 17), 50)
            End If

            If CDbl(Newdatosfiscal(8)) > 0 Then
                SendCmdToLast("800" & Left("Saldo Efectivo en " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(8), 17), 50)
            End If

            If CDbl(Newdatosfiscal(9)) > 0 Then
                SendCmdToLast("800" & Left("Saldo Efectivo en " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(9), 17), 50)
            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            SendCmdToLast("800" & "- TOTAL DE TRANSACIONES -", 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            ' Total income in Mone is always printed, even at zero. The Monex lines follow only
            ' when positive.
            SendCmdToLast("800" & Left("Total Ingresos " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                    Right(Space(17) + " " & Newdatosfiscal(13), 17), 50)

            If CDbl(Newdatosfiscal(14)) > 0 Then
                SendCmdToLast("800" & Left("Total Ingresos " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(14), 17), 50)
            End If

            If CDbl(Newdatosfiscal(15)) > 0 Then
                SendCmdToLast("800" & Left("Total Ingresos " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(15), 17), 50)
            End If

            ' Total outflows in Mone is always printed, even at zero.
            SendCmdToLast("800" & Left("Total Salidas " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                    Right(Space(17) + " " & Newdatosfiscal(16), 17), 50)

            If CDbl(Newdatosfiscal(17)) > 0 Then
                SendCmdToLast("800" & Left("Total Salidas " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(17), 17), 50)
            End If

            If CDbl(Newdatosfiscal(18)) > 0 Then
                SendCmdToLast("800" & Left("Total Salidas " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(18), 17), 50)
            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            SendCmdToLast("800" & "- CUADRE DE CAJA -", 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            If CDbl(Newdatosfiscal(19)) > 0 Then
                SendCmdToLast("800" & Left("Efectivo " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(19), 17), 50)
            End If

            If CDbl(Newdatosfiscal(20)) > 0 Then
                SendCmdToLast("800" & Left("Efectivo " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(20), 17), 50)
            End If

            If CDbl(Newdatosfiscal(21)) > 0 Then
                SendCmdToLast("800" & Left("Efectivo " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(21), 17), 50)
            End If

            If CDbl(Newdatosfiscal(22)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Débito " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(22), 17), 50)
            End If

            If CDbl(Newdatosfiscal(23)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Débito " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(23), 17), 50)
            End If

            If CDbl(Newdatosfiscal(24)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Débito " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(24), 17), 50)
            End If

            If CDbl(Newdatosfiscal(25)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Crédito " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(25), 17), 50)
            End If

            If CDbl(Newdatosfiscal(26)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Crédito " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(26), 17), 50)
            End If

            If CDbl(Newdatosfiscal(27)) > 0 Then
                SendCmdToLast("800" & Left("Tarjetas Crédito " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(27), 17), 50)
            End If

            If CDbl(Newdatosfiscal(28)) > 0 Then
                SendCmdToLast("800" & Left("Transferencias " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(28), 17), 50)
            End If

            If CDbl(Newdatosfiscal(29)) > 0 Then
                SendCmdToLast("800" & Left("Transferencias " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(29), 17), 50)
            End If

            If CDbl(Newdatosfiscal(30)) > 0 Then
                SendCmdToLast("800" & Left("Transferencias " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(30), 17), 50)
            End If

            ' Pago Movil (fields 37–39) is printed between transfers and receivables, not in field
            ' order.
            If CDbl(Newdatosfiscal(37)) > 0 Then
                SendCmdToLast("800" & Left("Pago Movil " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(37), 17), 50)
            End If

            If CDbl(Newdatosfiscal(38)) > 0 Then
                SendCmdToLast("800" & Left("Pago Movil " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(38), 17), 50)
            End If

            If CDbl(Newdatosfiscal(39)) > 0 Then
                SendCmdToLast("800" & Left("Pago Movil " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(39), 17), 50)
            End If

            If CDbl(Newdatosfiscal(31)) > 0 Then
                SendCmdToLast("800" & Left("Por Cobrar" & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(31), 17), 50)
            End If

            If CDbl(Newdatosfiscal(32)) > 0 Then
                SendCmdToLast("800" & Left("Notas de Crédito " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(32), 17), 50)
            End If

            If CDbl(Newdatosfiscal(33)) > 0 Then
                SendCmdToLast("800" & Left("Cheques " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(33), 17), 50)
            End If

            If CDbl(Newdatosfiscal(34)) > 0 Then
                SendCmdToLast("800" & Left("Retenciones " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(34), 17), 50)
            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            ' The Mone balance total comes from field 36. The Monex1 and Monex2 totals come from
            ' fields 10 and 11.
            SendCmdToLast("800" & Left("Total cuadre " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                    Right(Space(17) + " " & Newdatosfiscal(36), 17), 50)

            If CDbl(Newdatosfiscal(10)) > 0 Then
                SendCmdToLast("800" & Left("Total cuadre " & Monex1.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(10), 17), 50)
            End If

            If CDbl(Newdatosfiscal(11)) > 0 Then
                SendCmdToLast("800" & Left("Total cuadre " & Monex2.ToString & Space(isizes), isizes - 18) + " " & _
                        Right(Space(17) + " " & Newdatosfiscal(11), 17), 50)
            End If


            ' Always printed, even at zero.
            SendCmdToLast("800" & Left("Totalizado todo en " & Mone.ToString & Space(isizes), isizes - 18) + " " & _
                      Right(Space(17) + " " & Newdatosfiscal(12), 17), 50)

            ' Only this closing command's result decides the return value.
            bsError = SendCmdToLast("810   ", 50)

            Dim IDResul As Boolean = False
            If Not bsError Then
                ' The status result is discarded here; the call's only effect is whatever
                ' BIO_GetReadStatus does itself.
                BIO_GetReadStatus()
                IDResul = False
            Else
                IDResul = True
            End If
            BIO_Closeport()
            Return IDResul
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Imprimo la Matriz.
    ''' </summary>
    Friend Function BIO_PrintCosas(isizes As Short, HeadersSTR As String, TituloSTR As String, MatricesDatos() As Integer, MsizesDatos() As Integer, Dblinea As Object) As Boolean
        ' Runs before the Try, so a non-grid object throws to the caller. Nothing passes here and
        ' fails at Rows inside the Try.
        Dim Dblinea2 As DataGridView = CType(Dblinea, DataGridView)
        Dim bsError As Boolean = False

        BIO_Iniciopts()
        If BIO_GetReadStatus() Then BIO_CancelTR()

        Try
            ' Empty header pieces are skipped. Each header is cut to isizes.
            Dim Newdatosfiscal As String() = Split(HeadersSTR, "|")

            bsError = SendCmdToLast("80$" & Left(TituloSTR, isizes), 50)
            If Not bsError Then
                Return False
            End If

            Dim IdContalinhas As Integer
            For IdContalinhas = 0 To UBound(Newdatosfiscal, 1)
                If Newdatosfiscal(IdContalinhas) <> "" Then
                    SendCmdToLast("800" & Left(Newdatosfiscal(IdContalinhas), isizes), 50)
                End If
            Next


            Dim IdContaDatos As Integer
            ' MsizesDatos is indexed with the bounds of MatricesDatos, so it must have at least as
            ' many items. MatricesDatos holds grid column indexes.
            Dim IdVectores As Integer = UBound(MatricesDatos, 1)
            Dim IdVectorFactor(IdVectores) As String
            ' Rows.Count includes the new-row placeholder when AllowUserToAddRows is on; its cells
            ' print as blanks.
            For IdContalinhas = 0 To Dblinea2.Rows.Count - 1
                Dim IdLineaComp As String = ""
                For IdContaDatos = 0 To IdVectores
                    Dim IdMsize As Integer = MsizesDatos(IdContaDatos)
                    Dim IdMatriz As Integer = MatricesDatos(IdContaDatos)
                    If IdMsize = 0 Then
                        IdMsize = 1
                    End If
                    ' MsizesDatos are percentages of isizes. Example: isizes 40 with 25 gives 10
                    ' characters. A 0 becomes 1, but 1 × 0.4 rounds to 0, which yields an empty
                    ' column that still adds its space.
                    Dim IdFactor As Double = isizes / 100
                    Dim IdNewMsize As Integer = CInt(IdMsize * IdFactor)
                    Dim IdSpaces As Boolean = True
                    ' Numeric cells are right-aligned and padded on the left. Other cells are
                    ' left-aligned and padded, and a Nothing value prints as spaces.
                    If IsNumeric(Dblinea2.Item(IdMatriz, IdContalinhas).Value) Then
                        IdVectorFactor(IdContaDatos) = Right(Space(IdNewMsize) & Dblinea2.Item(IdMatriz, IdContalinhas).Value, IdNewMsize)
                    Else
                        IdVectorFactor(IdContaDatos) = Left(Dblinea2.Item(IdMatriz, IdContalinhas).Value & Space(IdNewMsize), IdNewMsize)
                    End If
                    ' Each column adds one space, and the line is not cut to isizes. Percentages
                    ' summing to 100 therefore overrun the width by the column count.
                    IdLineaComp += IdVectorFactor(IdContaDatos) & Space(1)
                Next
                SendCmdToLast("800" & IdLineaComp, 50)
            Next

            ' Only this closing command's result decides the return value; row results are
            ' ignored.
            bsError = SendCmdToLast("810   ", 50)
            Dim IDResul As Boolean = False
            If Not bsError Then
                BIO_GetReadStatus()
                IDResul = False
            Else
                IDResul = True
            End If
            BIO_Closeport()
            Return IDResul
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", 48, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try


    End Function

End Class
#Enable Warning BC42322 ' Duplicate 'Imports' statement
#Enable Warning BC42016 ' Conversión de "Double" a "Integer".
#Enable Warning IDE1006 ' Estilos de nombres
