' Prints a credit note on a fiscal printer by sending protocol command strings through
' Impr_thfka.SendCmd, one after another, in a fixed order. It sends the customer header lines ("i"
' plus a two-digit line number), then one item command per grid row with optional discount and
' text lines, then the "3" command, global discount and surcharge, a closing message and the
' payment. Most failing steps call BIO_CancelTR and return False. The shared PFNerror flag gates
' the start and the final result, and this method can only set it, never clear it.
Imports Clinicas.modMain
Imports System.IO.Ports
Imports System.Threading

Imports TfhkaNet.IF
Partial Public Class FiscalPrinters_TheFactory

#Region " Funciones de Creación de Comprobantes"
    ''' <summary>
    ''' Returns True only when PFNerror is still False and the payment step succeeded. Grid columns
    ''' are read by index: 0 quantity, 1 code, 2 description, 3 price, 5 tax name, 7 warranty, 10
    ''' serials, 16 line discount, 18 and 19 lot.
    ''' </summary>
    Friend Function HKA112_LegNotaCr(ByVal det_Pago As String,
                                    ByVal Obji As Object,
                                    ByVal MontoApagar As Double,
                                    ByVal prdes As Double,
                                    ByVal Tot_Desc As Double,
                                    ByVal prRec As Double,
                                    ByVal Tot_Recargo As Double,
                                    ByVal Cond_pago As Boolean,
                                    ByVal clinti As String,
                                    ByVal cii As String,
                                    ByVal diri As String,
                                    ByVal tili As String,
                                    ByVal FechaEmite As String,
                                    ByVal FechaVence As String,
                                    ByVal vendedor As String,
                                    ByVal cartaAval As String,
                                    ByVal cartafecha As String,
                                    ByVal ciipaciente As String,
                                    ByVal cpaciente As String,
                                    ByVal chistoria As String,
                                    ByVal cintervencion As String,
                                    ByVal MontosPagados() As Double,
                                    ByVal MontosPagadosDet() As String,
                                    ByVal Mipago1 As Double,
                                    ByVal mensajeNuevo As String,
                                    ByVal PedNum As Int32,
                                    ByVal nota1 As String,
                                    ByVal nota2 As String,
                                    ByVal serialprt1 As String) As Boolean
        Dim TaxCode As Char
        Dim liLinMensj As Int16
        Dim liLinMensjFinal As Int16
        Dim nLinea As Int16
        Dim Amount As Double
        Dim TotalLinea As Double
        Dim DiscRec As Double
        Dim ret As Boolean
        ' The conversion runs before the Try block, so an argument that is not a DataGridView
        ' throws to the caller instead of reaching the handler below.
        Dim Obj As DataGridView = Obji
        Dim Linea As String
        Dim MaxCaractRecibo As Integer
        Dim LleidoGet As Boolean
        ' Item text longer than 116 characters is cut here; when Fis3 is set, the rest is printed
        ' as a continuation line further down.
        MaxCaractRecibo = 116
        LleidoGet = BIO_GetReadStatus()
        ' PFNerror is never reset in this method, so a True value left by earlier code also aborts
        ' here, after BIO_Checkflagf21 and a 100 ms pause.
        If LleidoGet = True Then PFNerror = True
        BIO_Checkflagf21()
        Thread.Sleep(100)
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim C_LIMITE As Integer
            ' Header line width. "CLIENTE: " uses 9 characters, so a 60-character name prints
            ' characters 1-47 on one line and 48-60 on the next.
            C_LIMITE = 56
            'Imprimiendo Datos del Cliente
            If clinti <> Nothing And cii <> Nothing Then
                liLinMensj = liLinMensj + 1
                ' liLinMensj starts at 0, so the first header line goes out as "i01".
                ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left(IDpais.ToString & " " & cii, 30))
                If ret = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
                liLinMensj = liLinMensj + 1
                ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left("CLIENTE: " & Left(UCase(clinti), C_LIMITE - 9), C_LIMITE))
                If ret = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
                If clinti.Length > C_LIMITE - 9 Then
                    liLinMensj = liLinMensj + 1
                    ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Mid(UCase(clinti), C_LIMITE - 9 + 1, C_LIMITE))
                End If
                If diri <> Nothing Then
                    liLinMensj = liLinMensj + 1
                    ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left(diri, C_LIMITE))
                    If diri.Length > C_LIMITE Then
                        liLinMensj = liLinMensj + 1
                        ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Mid(diri, C_LIMITE + 1, C_LIMITE))
                    End If
                End If
                If tili <> Nothing Then
                    liLinMensj = liLinMensj + 1
                    ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left("Tlf: " & tili, C_LIMITE))
                End If
            End If
            liLinMensj = liLinMensj + 1
            ' Sent even when there is no customer header. With only the ID and name printed, this
            ' becomes "i03" and the printer serial line "i04".
            ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left("Factura Afec: " & nota1 & " - Fecha " & nota2, C_LIMITE))
            liLinMensj = liLinMensj + 1
            ret = Impr_thfka.SendCmd("i" & Format(liLinMensj, "00") & Left("Impresora: " & serialprt1, C_LIMITE))
            ' Only PFNerror is tested here; the send results of the header lines are not checked.
            If PFNerror Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If
            For nLinea = 0 To Obj.Rows.Count - 1
                'Imprimiendo Detalles de Productos y/o Servicios
                If Obj.Item(5, nLinea).Value = DevTaxNameSTR(0) Then
                    TaxCode = "0"  'Exento
                ElseIf Obj.Item(5, nLinea).Value = DevTaxNameSTR(1) Then
                    TaxCode = "1"
                ElseIf Obj.Item(5, nLinea).Value = DevTaxNameSTR(2) Then
                    TaxCode = "2"
                ElseIf Obj.Item(5, nLinea).Value = DevTaxNameSTR(3) Then
                    TaxCode = "3"
                Else
                    TaxCode = "0"  'Exento
                End If
                ' A non-numeric or empty discount cell counts as no discount.
                If IsNumeric(Obj.Item(16, nLinea).Value) Then DiscRec = Obj.Item(16, nLinea).Value Else DiscRec = 0
                Amount = Obj.Item(3, nLinea).Value ' Precio
                ' Monto de Bs. como SubTotal  PsSubTo = PsCant * PnPrecio
                TotalLinea = Amount * CDbl(Obj.Item(0, nLinea).Value)
                Linea = Obj.Item(2, nLinea).Value

                ' With Fis1, the item text gets the code from column 1 in front, e.g.
                ' "A12-Consulta".
                If Fis1 Then
                    Linea = Obj.Item(1, nLinea).Value.ToString & "-" & Obj.Item(2, nLinea).Value
                End If
                ' A quantity of zero or less prints the description as a plain "@" text line, with
                ' no amount.
                If CDbl(Obj.Item(0, nLinea).Value) <= 0 Then
                    ret = Impr_thfka.SendCmd("@" & Left(Linea, MaxCaractRecibo))
                Else
                    ' Separators are removed so the digits carry implied decimals. A quantity of 2
                    ' formats as "00002.000" and is sent as "00002000".
                    Dim IdPrecioCadena As String = Replace(Replace(Format(Amount, IdBsFormat), ",", ""), ".", "")
                    Dim IdMontoCadena As String = Replace(Replace(Format(CDbl(Obj.Item(0, nLinea).Value), "00000.000"), ",", ""), ".", "")
                    Dim strCommand As String = "d" & TaxCode & IdPrecioCadena & IdMontoCadena & Left(ReemP(Linea), MaxCaractRecibo)
                    Dim ilnn As Integer = 0
                    ret = Impr_thfka.SendCmd(strCommand)
                    ' ret is not reassigned inside the loop. After a successful send it ends at
                    ' once; otherwise it waits 15 times 60 ms, about 0.9 s, before the abort
                    ' below.
                    Do
                        Thread.Sleep(60)
                        ilnn = ilnn + 1
                    Loop Until ret = True Or ilnn = 15
                    ' Before cancelling, the failed line's total is stored in TotalWorkBs.
                    If ilnn = 15 And ret = False Then
                        TotalWorkBs = TotalLinea
                        LleidoGet = BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' Sent right after its item. Values of 100 or more give more digits: 100 formats
                ' as "100.00" and is sent as "p-10000".
                If DiscRec > 0 Then
                    ' For example, 5 formats as "05.00". The decimal separator is removed, so
                    ' this becomes "0500".
                    Dim strcDP As String = Format(DiscRec, "00.00")
                    ' PD Por Defecto montos enteros es -000000000.00 o +- 12 digitos.
                    ret = Impr_thfka.SendCmd("p-" & Replace(Replace(strcDP, ",", ""), ".", ""))
                    Thread.Sleep(50)
                    If ret = False Then
                        BIO_CancelTR()
                        Return False
                        Exit Function
                    End If
                End If

                ' Prints characters 117 to 232 of the item text.
                If Fis3 And Linea.Length > MaxCaractRecibo Then                ' Caracteristicas
                    ret = Impr_thfka.SendCmd("@" & Mid(Linea, MaxCaractRecibo + 1, MaxCaractRecibo))
                End If

                ' INSERTA EN ESTA SECCION TEXTOS EXTRAS QUE ESTEN REGISTRADOS, EN FICHA TECNICA O SEGUN ESCOJA.
                Dim msgLot = ""
                ' Both lot cells must be non-empty; the text then reads " Lote # " followed by
                ' column 18, a dash and column 19.
                If CStr(Obj.Item(18, nLinea).Value) <> "" And CStr(Obj.Item(19, nLinea).Value) <> "" Then msgLot = " Lote # " & Obj.Item(18, nLinea).Value & "-" & Obj.Item(19, nLinea).Value

                If Val(Obj.Item(20, nLinea).Value) <> 0 And Val(Obj.Item(21, nLinea).Value) <> 0 Then
                End If
                If msgLot.Length > 3 Then ret = Impr_thfka.SendCmd("@" & Left(msgLot, MaxCaractRecibo))
                If Fis2 And Obj.Item(7, nLinea).Value <> Nothing Then ret = Impr_thfka.SendCmd("@ Garantia: " & Left(Obj.Item(7, nLinea).Value, MaxCaractRecibo))
                ' Serials are split on "#", and the loop stops before the last piece. "A#B#"
                ' prints A and B, while "A#B" prints only A.
                If Trim(Obj.Item(10, nLinea).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Sers() As String = Split(Obj.Item(10, nLinea).Value, "#")
                    Dim iSer As Integer
                    For iSer = LBound(Sers) To UBound(Sers) - 1
                        ret = Impr_thfka.SendCmd("@" & Left("S/N: " & Sers(iSer), MaxCaractRecibo))
                    Next
                End If
            Next
            'Final del Comprobante Fiscal
            ret = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            ' Only the result of the "3" command is checked here.
            If ret = False Then
                BIO_CancelTR()
                Return False
                Exit Function
            End If
            ' The barcode is printed only when Fis5 and SIcodigobarra are both set and
            ' BIO_CodigoBarra returns a non-empty string.
            If Fis5 Then
                If SIcodigobarra Then ' Imprime codigocompleto del pedido
                    Dim CodigoBarrahka As String = BIO_CodigoBarra(PedNum, "y")
                    If CodigoBarrahka <> "" Then ret = Impr_thfka.SendCmd(CodigoBarrahka)
                End If
            End If
            ' A global discount of 12.5 formats as "12.50" and is sent as "p-1250".
            If prdes > 0 Then     ' p-DP (Descuento) Por Defecto montos enteros es 000000000000.00 o 12 digitos.
                Dim strcDP As String = Format(prdes, "00.00")
                ret = Impr_thfka.SendCmd("p-" & Replace(Replace(strcDP, ",", ""), ".", ""))
                Thread.Sleep(50)
                If ret = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If
            ' The surcharge uses the same digit format as the discount, e.g. 3 becomes "p+0300".
            If prRec > 0 Then    ' p+DP (Recargo) Por Defecto montos enteros es 000000000000.00 o 12 digitos.
                Dim strRP As String = Format(prRec, "00.00")
                ret = Impr_thfka.SendCmd("p+" & Replace(Replace(strRP, ",", ""), ".", ""))
                Thread.Sleep(50)
                If ret = False Then
                    BIO_CancelTR()
                    Return False
                    Exit Function
                End If
            End If
            ' liLinMensjFinal counts separately from the header counter, so this message goes out
            ' as "i01". A Nothing message throws on .Length, and the Catch block handles it.
            If mensajeNuevo.Length > 2 Then
                liLinMensjFinal = liLinMensjFinal + 1
                ret = Impr_thfka.SendCmd("i" & Format(liLinMensjFinal, "00") & Left(mensajeNuevo, C_LIMITE))
            End If
            ' With Cond_pago, the single "109" command replaces the detailed payment lines;
            ' otherwise BIO_MediosdePagos sends up to three payment methods.
            If Cond_pago Then
                ret = Impr_thfka.SendCmd("109")
                Thread.Sleep(50)
            Else
                ' METODO DE PAGO DETALLADO HASTA 3 METODOS
                ret = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If
            ' Success depends on PFNerror and on the result of the payment commands.
            If PFNerror = False And ret Then
                Return True
            Else
                ' The extra cancel is sent only when BIO_GetReadStatus reports True.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If
        Catch ex As Exception
            ' Sets PFNerror, so every later call aborts at the start check until other code clears
            ' the flag.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region

End Class
