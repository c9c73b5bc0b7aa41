Imports System.IO.Ports
Imports TfhkaNet.IF.VE
Imports TfhkaNet.IF
Partial Public Class FiscalPrinters_TheFactory

#Region "Funciones Solo para Impresora Biodata Fiscal"

    '****************** ES EL CHEQUE POR DELANTE DECIMALES POR DETRAS DEPENDIENDO DEL FLAG 21 *******************
    Friend Function BIO_ChequeEndosoSlip(ByVal f1 As String, ByVal f2 As String, ByVal f3 As String, ByVal f4 As String, ByVal f5 As String, ByVal f6 As String, ByVal f7 As String, ByVal f8 As String, ByVal f9 As String) As Boolean
        Dim Anulapago As Boolean = False
        BIO_Iniciopts()
        ' A transaction left pending is cancelled first, so the slip commands start from a clean
        ' state.
        If BIO_GetReadStatus() Then
            BIO_CancelTR()
        End If
        Try
            Dim actual_S6 = Impr_thfka.GetS6PrinterData
            ' The cheque must already be in the slip (Bit_Slip = 1). Otherwise the operator is
            ' warned and nothing is sent.
            If Val(actual_S6.Bit_Slip) <> 1 Then
                MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
                BIO_Closeport()
                Return False
            End If

            ' If this first command fails, no line is printed and False is returned.
            Anulapago = SendCmdToLast(":1", 50)

            Threading.Thread.Sleep(50)
            If Not Anulapago Then
                BIO_Closeport()
                Return False
            End If

            ' Empty fields are skipped. Each line is cut to 30 characters and sent with its own
            ' line number, 1 to 9.
            If f1 <> "" Then Anulapago = SendCmdToLast("=1" & Left(f1, 30), 50)
            If f2 <> "" Then Anulapago = SendCmdToLast("=2" & Left(f2, 30), 50)
            If f3 <> "" Then Anulapago = SendCmdToLast("=3" & Left(f3, 30), 50)
            If f4 <> "" Then Anulapago = SendCmdToLast("=4" & Left(f4, 30), 50)
            If f5 <> "" Then Anulapago = SendCmdToLast("=5" & Left(f5, 30), 50)
            If f6 <> "" Then Anulapago = SendCmdToLast("=6" & Left(f6, 30), 50)
            If f7 <> "" Then Anulapago = SendCmdToLast("=7" & Left(f7, 30), 50)
            If f8 <> "" Then Anulapago = SendCmdToLast("=8" & Left(f8, 30), 50)
            If f9 <> "" Then Anulapago = SendCmdToLast("=9" & Left(f9, 30), 50)

            ' Only this closing command's result decides the return value. Every earlier line
            ' result is overwritten, and the result of ":0" below is ignored.
            Anulapago = SendCmdToLast("[9" & Left(f9, 30), 50)  'Te termina el Cheque despacho

            SendCmdToLast(":0", 50)

            BIO_Closeport()

            If Anulapago Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            BIO_Closeport()
            Return False
        End Try
    End Function

    '******************* Hace la Funcion de Leer el MICR en Slip no Necesita ser Impresora Biodata PERO IFHKA *****************

    Friend Function BIO_ChequeRead() As String
        Dim Anulapago As Boolean = False
        BIO_Iniciopts()
        Dim actual_S6 = Impr_thfka.GetS6PrinterData
        If Val(actual_S6.Bit_Slip) <> 1 Then
            MsgBox("¡No esta Colocado el Cheque en el Slip de Impresión!", MsgBoxStyle.Exclamation, "No esta el Cheque en el Slip")
            BIO_Closeport()
            Return ""
        End If
        Dim Mic As String = ""
        Try
            Anulapago = SendCmdToLast("?", 50)
            If Anulapago Then
                Dim actual_S7 = Impr_thfka.GetS7PrinterData
                Threading.Thread.Sleep(50)
                BIO_Closeport()
                Mic = actual_S7.MICR
                ' This exact pattern is handled as a cheque that is reversed or unreadable. The
                ' caller gets an empty string, the same as for any other failure.
                If Mic = "---????????-????-????-??-??????????-??-" Then
                    MsgBox("¡Coloque el Cheque Mirando el Lector MICR! e Intente de Nuevo", MsgBoxStyle.Information, "Cheque Alreves o Datos Invalidos")
                    Mic = ""
                    Return Mic
                Else
                    ' Drops the first three characters and the last one, then turns any remaining
                    ' '?' into '*'. A 40-character reading gives characters 4 to 39, which is 36
                    ' characters. A reading shorter than 4 characters makes Mid throw, and the
                    ' Catch then returns empty.
                    Mic = Replace(Mid(Mic, 4, Mic.Length - 4), "?", "*")
                    Return Mic
                End If

            Else
                BIO_Closeport()
                Return Mic
            End If
        Catch ex As Exception
            BIO_Closeport()
            Return ""
        End Try
    End Function

    '********************* Determina Cual es el Formato de Pago y Id para el Monto *************
    Public Sub BIO_Checkflagf21()
        ' VlFlag21 is read after BIO_LeerFlagsAll has run.
        BIO_LeerFlagsAll()
        If VlFlag21 = 1 Then 'Solo tienen 3 decimales
            IdBsFormat = "0000000.000"
        ElseIf VlFlag21 = 2 Then 'Solo tienen 4 decimales
            IdBsFormat = "000000.0000"
        ElseIf VlFlag21 = 11 Then '    SEPARADOR 11 POSICIONES SIN PUNTO 
            IdBsFormat = "000000000.0"
        ElseIf VlFlag21 = 12 Then '    SEPARADOR 12 POSICIONES SIN PUNTO
            IdBsFormat = "0000000000"
        ElseIf VlFlag21 = 30 Then       'Flag para 14 Digitos al Menos 1 Decimal
            IdBsFormat = "00000000000000.00"
        Else
            ' The default keeps 8 integer and 2 decimal digits, so 12.5 fills as 00000012.50.
            IdBsFormat = "00000000.00"
        End If
    End Sub

    ''' <summary>
    ''' Uses VlFlag21 as last stored, without reading the flags again. While it is still 0, the 10+2
    ''' default applies. Widths differ from IdBsFormat: flag 12 here keeps two decimals.
    ''' </summary>
    Private Function DevFormatePayforFlag() As String
        Dim formato As String = "0000000000.00"
        If VlFlag21 = 1 Then 'Solo tienen 3 decimales
            formato = "0000000.000"
        ElseIf VlFlag21 = 2 Then 'Solo tienen 4 decimales
            formato = "000000.0000"
        ElseIf VlFlag21 = 11 Then '    SEPARADOR 11 POSICIONES SIN PUNTO 
            formato = "00000000000.00"
        ElseIf VlFlag21 = 12 Then '    SEPARADOR 12 POSICIONES SIN PUNTO
            formato = "000000000000.00"
        ElseIf VlFlag21 = 30 Then       'Flag para 14 Digitos al Menos 1 Decimal
            formato = "000000000000000.00"
        Else
            formato = "0000000000.00"
        End If
        Return formato
    End Function

    ''' <summary>
    ''' 1 returns payments made, 2 returns article quantity, and any other value returns the amount
    ''' payable. "ER" means the read failed and must be told apart from a real value. This routine
    ''' neither opens nor closes the port.
    ''' </summary>
    Friend Function BIO_ReadStatusS2Invoice(ByVal Nquedevuelvo As Integer) As String
        Dim RestoTotales As String
        Try
            Dim actual_S2 = Impr_thfka.GetS2PrinterData
            Threading.Thread.Sleep(50)
            If Nquedevuelvo = 1 Then
                RestoTotales = actual_S2.NumberPaymentsMade
            ElseIf Nquedevuelvo = 2 Then
                RestoTotales = actual_S2.QuantityArticles
            Else
                RestoTotales = actual_S2.AmountPayable
            End If
            Return RestoTotales
        Catch ex As Exception
            Return "ER"
        End Try
    End Function


    '************************* Cierre Ciego por Operador solo Biodata Fisacal ********************************

    Friend Function BIO_Operador(ByVal isizes As Short, ByVal parametros As String) As Boolean
        Dim Anulacierre As Boolean = False
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            BIO_CancelTR()
        End If

        Try
            Dim Fsplit() As String
            Fsplit = Split(parametros, "|")

            ''---------------------------    Imprime los Detalles del Archivo FT
            Anulacierre = SendCmdToLast("80$" & Left("INFORME OPERADOR " & Fsplit(1), isizes), 50)     'PrintDocument a la impresora Fiscal
            ' Only this first line's failure stops the report. After it, only the result of the
            ' final "810" is checked.
            If Not Anulacierre Then
                BIO_Closeport()
                Return False
            End If
            Anulacierre = SendCmdToLast("800" & "Fecha de Reporte: " & Main.LblFecaja.Text, 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & "Operador: " & Fsplit(1), 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & "Inicio: " & Fsplit(2), 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & "Cierre: " & Fsplit(3), 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Then
                ' Each amount line is a label padded or cut to isizes - 18, one space, then the
                ' value right-aligned in 17 characters. With isizes 40 that is 22 + 1 + 17 = 40.
                ' An isizes below 18 gives Left a negative length and throws. A value longer than
                ' 17 characters keeps only its rightmost 17.
                Anulacierre = SendCmdToLast("800" & Left("TASA DE CAMBIO " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Right(Space(17) & " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex1.ToString), decTot, 1), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("TASA DE CAMBIO " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Right(Space(17) & " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex2.ToString), decTot, 1), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ' The separator is printed only when at least one exchange-rate line was printed.
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Or DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            End If

            ''Fondo Caja
            If CDbl(Fsplit(4)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Fondo de Caja en " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(4), 17), 50)     'PrintDocument a la impresora Fiscal
            End If

            If CDbl(Fsplit(5)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Fondo de Caja en " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(5), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(6)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Fondo de Caja en " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(6), 17), 50)     'PrintDocument a la impresora Fiscal
            End If

            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            ''Saldo Efectivo
            If CDbl(Fsplit(7)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Saldo Efectivo en " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(7), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(8)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Saldo Efectivo en " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(8), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(9)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Saldo Efectivo en " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(9), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal

            Anulacierre = SendCmdToLast("800" & "- TOTAL DE TRANSACIONES -", 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal

            ''Total Ingresos
            Anulacierre = SendCmdToLast("800" & Left("Total Ingresos " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(13), 17), 50)     'PrintDocument a la impresora Fiscal
            If CDbl(Fsplit(14)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total Ingresos " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(14), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(15)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total Ingresos " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(15), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Total Salidas
            Anulacierre = SendCmdToLast("800" & Left("Total Salidas " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(16), 17), 50)     'PrintDocument a la impresora Fiscal
            If CDbl(Fsplit(17)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total Salidas " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(17), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(18)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total Salidas " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(18), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal

            Anulacierre = SendCmdToLast("800" & "- CUADRE DE CAJA -", 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            ''Contant BsS
            If CDbl(Fsplit(19)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Efectivo " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(19), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Contant $
            If CDbl(Fsplit(20)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Efectivo " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(20), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(21)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Efectivo " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(21), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Tarjeta Débito
            If CDbl(Fsplit(22)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Débito " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(22), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(23)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Débito " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(23), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(24)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Débito " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(24), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Tarjeta Crédito
            If CDbl(Fsplit(25)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Crédito " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(25), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(26)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Crédito " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(26), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(27)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Tarjetas Crédito " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(27), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Transferencia
            If CDbl(Fsplit(28)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Transferencias " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(28), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(29)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Transferencias " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(29), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(30)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Transferencias " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(30), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Pago Movil                
            If CDbl(Fsplit(37)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Pago Movil " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(37), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Pago Movil  $                
            If CDbl(Fsplit(38)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Pago Movil " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(38), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(39)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Pago Movil " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(39), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            ''Cuentas Cobrar $$$$$$$$$$$$$$$$$$$$$$$$$$$$
            If CDbl(Fsplit(31)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Por Cobrar " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(31), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            'Notas de Credito
            If CDbl(Fsplit(32)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Notas de Crédito " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(32), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            'Cheques
            If CDbl(Fsplit(33)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Cheques " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(33), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            'Retenciones
            If CDbl(Fsplit(34)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Retenciones " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(34), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            Anulacierre = SendCmdToLast("800" & StrDup(isizes, "-"), 50)     'PrintDocument a la impresora Fiscal
            Anulacierre = SendCmdToLast("800" & Left("Total cuadre " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(36), 17), 50)     'PrintDocument a la impresora Fiscal

            ' Fields 10 and 11 hold the Monex1 and Monex2 cuadre totals. Field 12 holds the grand
            ' total in Mone.
            If CDbl(Fsplit(10)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total cuadre " & Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(10), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            If CDbl(Fsplit(11)) > 0 Then
                Anulacierre = SendCmdToLast("800" & Left("Total cuadre " & Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(11), 17), 50)     'PrintDocument a la impresora Fiscal
            End If
            Anulacierre = SendCmdToLast("800" & Left("Totalizado todo en " & Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & Fsplit(12), 17), 50)     'PrintDocument a la impresora Fiscal

            Anulacierre = SendCmdToLast("810   ", 50)     'PrintDocument a la impresora Fiscal

            Dim DevolReturn As Boolean = False
            If Not Anulacierre Then
                BIO_GetReadStatus()
                DevolReturn = False
            Else
                DevolReturn = True
            End If

            BIO_Closeport()
            Return DevolReturn
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try
    End Function

    Friend Function BIO_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean
        ' Dblinea must be a DataGridView. This cast is outside the Try, so any other type throws
        ' to the caller.
        Dim Dblinea1 As DataGridView = Dblinea
        Dim Anulacierre As Boolean = False
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            BIO_CancelTR()
        End If

        Try
            Dim Fsplit() As String
            Fsplit = Split(HeadersSTR, "|")

            ''---------------------------    Imprime los Detalles del Archivo FT
            Anulacierre = SendCmdToLast("80$" & Left(TituloSTR, isizes), 50)     'PrintDocument a la impresora Fiscal
            If Not Anulacierre Then
                BIO_Closeport()
                Return False
            End If

            For i As Integer = 0 To UBound(Fsplit)
                ' Empty header parts are skipped. Each header is cut to isizes.
                If Fsplit(i) <> "" Then Anulacierre = SendCmdToLast("800" & Left(Fsplit(i), isizes), 50)     'PrintDocument a la impresora Fiscal
            Next
            '#############################################################################
            Dim Dimen0, I1, I2 As Integer
            Dim Cadena0() As String
            ' MatricesDatos gives the grid column index for each printed column. MsizesDatos must
            ' have at least as many entries, each a width in percent of isizes.
            Dimen0 = UBound(MatricesDatos)
            ReDim Cadena0(Dimen0)
            ' Rows.Count includes the new-row placeholder when the grid allows adding rows. Its
            ' empty cells print as a blank line.
            For I1 = 0 To Dblinea1.Rows.Count - 1
                Dim Vllinea As String = ""
                For I2 = 0 To Dimen0
                    Dim Msx As Integer = MsizesDatos(I2)
                    Dim Casl As Integer = MatricesDatos(I2)
                    ' Width is CInt(Msx * isizes / 100). With isizes 40, 25% gives 10 characters,
                    ' and 1% gives 0.4, which rounds to 0. Such a column prints only its
                    ' separating space.
                    If Msx = 0 Then Msx = 1      'Esto evita Errores--------------------------
                    Dim porcen As Double = isizes / 100
                    Dim TotLenghtCuads As Integer = CInt(Msx * porcen)
                    Dim Es_Entero As Boolean = True
                    '---------------------------------------------------------------------------
                    If IsNumeric(Dblinea1.Item(Casl, I1).Value) Then
                        Cadena0(I2) = Right(Space(TotLenghtCuads) & Dblinea1.Item(Casl, I1).Value, TotLenghtCuads)
                    Else
                        Cadena0(I2) = Left(Dblinea1.Item(Casl, I1).Value & Space(TotLenghtCuads), TotLenghtCuads)
                    End If
                    ' Each column is followed by one space, so percentages summing to 100 give a
                    ' line of isizes plus one character per column.
                    Vllinea = Vllinea & Cadena0(I2) & Space(1)
                Next I2
                ' Only the last command's result, the "810" below, decides the return value. Row
                ' line results are overwritten.
                Anulacierre = SendCmdToLast("800" & Vllinea, 50)     'PrintDocument a la impresora Fiscal
                '-------------------------------------------------------------
            Next I1
            '#############################################################################

            Anulacierre = SendCmdToLast("810   ", 50)     'PrintDocument a la impresora Fiscal

            Dim DevolReturn As Boolean = False
            If Not Anulacierre Then
                BIO_GetReadStatus()
                DevolReturn = False
            Else
                DevolReturn = True
            End If

            BIO_Closeport()
            Return DevolReturn
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Exclamation, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try

    End Function

#End Region

End Class
