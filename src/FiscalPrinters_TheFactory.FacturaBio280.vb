' Prints a sales receipt on a fiscal printer by sending a series of text commands through
' Impr_thfka.SendCmd, and returns whether the printer accepted it. BIO280_Legal first reads the
' printer status. It then sends customer header lines numbered by a running counter, and one
' command per grid row with optional note lines. After that it closes the item section, applies
' any discount or surcharge, and finishes with a payment command. Most failed sends call
' BIO_CancelTR and return False. The shared ModMain.PFNerror flag is checked before and after the
' header and at the end, and is set when an exception occurs.
Imports Clinicas.ModMain
Imports System.Threading

Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Obji must be the sales DataGridView; its columns are read by fixed index (0 quantity, 2
    ''' description, 3 price, 5 tax name, 16 warranty price, 18/19 lot, 10 serials).
    ''' </summary>
    Friend Function BIO280_Legal(ByVal det_Pago As String, ByVal Obji As Object, _
                 ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, _
                ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, _
                ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, _
                ByVal FechaEmite As String, ByVal FechaVence As String, _
                ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, _
                ByVal ciipaciente As String, ByVal cpaciente As String, _
                ByVal chistoria As String, ByVal cintervencion As String, _
                ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, _
                ByVal mensajeNuevo As String, ByVal PedNum As Integer, _
                ByVal nota1 As String, ByVal nota2 As String) As Boolean
        Dim count As Short, cou_men As Short
        Dim impTrabajo As Double
        Dim GVentas As DataGridView
        ' The cast runs outside the Try block, so a non-grid Obji throws to the caller instead of
        ' reaching the catch handler below.
        GVentas = CType(Obji, DataGridView)
        Dim pr_d As Double
        Dim Impu As Char
        ' NumLineaMaxCar caps each item description and note sent with "@" or an item line at 120
        ' characters.
        Dim NumLineaMaxCar As Integer = 120, sTa As Boolean
        Dim impreGarantia As Double

        ' A True result from BIO_GetReadStatus marks the shared error flag, so the check below
        ' cancels before anything is printed.
        If BIO_GetReadStatus() Then PFNerror = True
        BIO_Checkflagf21()
        Thread.Sleep(100)

        If ModMain.PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        Try
            ' N1 is the width of a header line; client-name text gets N1 - 13 = 29 characters on
            ' the first line.
            Dim N1 As Integer = 42
            ' VB string comparison treats "" as equal to Nothing, so an empty name or ID also
            ' skips the whole customer block.
            If clinti <> Nothing And cii <> Nothing Then
                'iniciamos intervencion de tique como N°I R: 
                sTa = Impr_thfka.SendCmd("iR*" + Microsoft.VisualBasic.Strings.Left(cii, 30))
                If sTa = False Then
                    BIO_CancelTR()
                    Return False
                End If
                'Colocar nombre y direccion, telefono 
                sTa = Impr_thfka.SendCmd("iS*" + Microsoft.VisualBasic.Strings.Left(clinti, N1 - 13))
                If sTa = False Then
                    BIO_CancelTR()
                    Return False
                End If

                ' A name longer than 29 characters sends characters 30 through 71, uppercased, as
                ' header line "i00".
                If clinti.Length > N1 - 13 Then
                    sTa = Impr_thfka.SendCmd("i00" + Microsoft.VisualBasic.Strings.Mid(UCase(clinti), N1 - 13 + 1, N1))
                End If

                If diri <> Nothing Then
                    ' count starts at 0, so the first numbered header line is "i01"; each optional
                    ' line takes the next number.
                    count += 1
                    sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left(diri, N1))
                    ' An address longer than 42 characters uses a second numbered line for
                    ' characters 43 to 84.
                    If diri.Length > N1 Then
                        count += 1
                        sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Mid(diri, N1 + 1, N1))
                    End If
                End If

                If tili <> Nothing Then
                    count += 1
                    sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("Tlf: " & tili, N1))
                End If
            End If

            Dim cli_pa_ve As String = ""
            ' The order text is cut to 19 characters plus two spaces, and the vendor text to 23
            ' (N1 - 19). For example, order 1234 gives "Pedido: 1234  Vend: ...".
            cli_pa_ve = Microsoft.VisualBasic.Strings.Left("Pedido: " & PedNum, 19) + "  "
            If vendedor.Length > 2 Then cli_pa_ve = cli_pa_ve + Microsoft.VisualBasic.Strings.Left("Vend: " + vendedor, N1 - 19)

            count += 1
            sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left(cli_pa_ve, N1)) 'imprimir pedido y Vendedor

            If cartaAval <> Nothing Then
                count += 1
                sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("Carta Aval #: " & cartaAval.ToUpper() & " De Fecha: " & cartafecha, N1))
            End If

            If cpaciente <> Nothing Then
                count += 1
                sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, N1))
            End If

            If ciipaciente <> Nothing Then
                count += 1
                sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, N1))
            End If

            cou_men = 0
            ' The repeated order line and the sale-type line are only added while fewer than 9
            ' numbered lines have been used.
            If count < 9 Then
                count += 1
                sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left(cli_pa_ve, N1))
                If Cond_pago Then
                    sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("VENTA A CREDITO, Vence: " & FechaVence, N1))
                Else
                    sTa = Impr_thfka.SendCmd("i" + Format(count, "00") + Microsoft.VisualBasic.Strings.Left("VENTA DE CONTADO", N1))
                End If
            End If

            ' The error flag is checked again after the header, so no item is sent if an earlier
            ' step set it.
            If ModMain.PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If

            'aqui se imprime el Detalle: Desc_cant, precio, impuesto, total por linea
            For x As Integer = 0 To GVentas.Rows.Count - 1
                ' The tax name in column 5 selects the one-character rate prefix of the item
                ' command; names not in slots 0 to 3 fall back to " ".
                If GVentas.Item(5, x).Value = ModMain.DevTaxNameSTR(0) Then
                    Impu = " "
                ElseIf GVentas.Item(5, x).Value = ModMain.DevTaxNameSTR(1) Then
                    Impu = "!"
                ElseIf GVentas.Item(5, x).Value = ModMain.DevTaxNameSTR(2) Then
                    Impu = """"
                ElseIf GVentas.Item(5, x).Value = ModMain.DevTaxNameSTR(3) Then
                    Impu = "#"
                Else
                    Impu = " "
                End If

                ' A non-numeric or empty warranty cell counts as 0, which skips the warranty "p-"
                ' command for that row.
                If IsNumeric(GVentas.Item(16, x).Value) Then impreGarantia = CDbl(GVentas.Item(16, x).Value) Else impreGarantia = 0
                pr_d = CDbl(GVentas.Item(3, x).Value)
                impTrabajo = pr_d * CDbl(GVentas.Item(0, x).Value)

                Dim Desc_Lin As String = CStr(GVentas.Item(2, x).Value) 'Descripcion principal
                ' With Fis1 on, the description is prefixed with the column 1 code and a hyphen.
                If Fis1 = True Then Desc_Lin = GVentas.Item(1, x).Value.ToString + "-" & GVentas.Item(2, x).Value

                'Linea Diferenciadora de documento en Maquina Fiscal
                If CDbl(GVentas.Item(0, x).Value) <= 0 Then
                    sTa = Impr_thfka.SendCmd("@" + Microsoft.VisualBasic.Strings.Left(Desc_Lin, NumLineaMaxCar))
                Else
                    Dim DD1 As String = Replace(Replace(Format(pr_d, IdBsFormat), ",", ""), ".", "")
                    ' The separators are removed so the printer receives fixed-digit numbers. For
                    ' example, quantity 2.5 formats as "00002.500" and is sent as "00002500".
                    Dim DD2 As String = Replace(Replace(Format(CDbl(GVentas.Item(0, x).Value), "00000.000"), ",", ""), ".", "")
                    Dim impresora_biobcv_linea As String = Impu + DD1 + DD2 + Microsoft.VisualBasic.Strings.Left(ReemP(Desc_Lin), NumLineaMaxCar)

                    Dim CONTA_envio_linea As Integer = 0

                    sTa = Impr_thfka.SendCmd(impresora_biobcv_linea)

                    Do
                        Thread.Sleep(60)
                        CONTA_envio_linea += 1
                    Loop Until sTa = True Or CONTA_envio_linea = 15

                    ' When the item line is not accepted, its amount is stored in TotalWorkBs
                    ' before the status is read and the transaction is cancelled.
                    If CONTA_envio_linea = 15 And sTa = False Then
                        TotalWorkBs = impTrabajo
                        Call BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        Return False
                    End If

                End If

                'precio Garantia
                If impreGarantia > 0 Then
                    ' The value is sent without its decimal separator. For example, 12.5 becomes
                    ' "12.50" and is sent as "p-1250".
                    Dim Pgarantia As String = Format(impreGarantia, "00.00")
                    sTa = Impr_thfka.SendCmd("p-" + Replace(Replace(Pgarantia, ",", ""), ".", "")) 'precio Garantia
                    Thread.Sleep(50)
                    If sTa = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If


                ' With Fis3 on, description characters 121 to 240 go out as a second comment line.
                If ModMain.Fis3 = True And Desc_Lin.Length > NumLineaMaxCar Then
                    sTa = Impr_thfka.SendCmd("@" + Microsoft.VisualBasic.Strings.Mid(Desc_Lin, NumLineaMaxCar + 1, NumLineaMaxCar))
                End If

                Dim Nota_Lote As String = ""
                ' The lot note is added only when both column 18 and column 19 have text.
                If CStr(GVentas.Item(18, x).Value) <> "" And CStr(GVentas.Item(19, x).Value) <> "" Then Nota_Lote = " Lote # " & GVentas.Item(18, x).Value & "-" & GVentas.Item(19, x).Value

                If Val(GVentas.Item(20, x).Value) <> Nothing And Val(GVentas.Item(21, x).Value) <> Nothing Then
                End If

                If Nota_Lote.Length > 3 Then
                    sTa = Impr_thfka.SendCmd("@" + Microsoft.VisualBasic.Strings.Left(Nota_Lote, NumLineaMaxCar))
                End If

                If Fis2 = True And GVentas.Item(7, x).Value <> Nothing Then
                    sTa = Impr_thfka.SendCmd("@ Garantia: " + Microsoft.VisualBasic.Strings.Left(CStr(GVentas.Item(7, x).Value), NumLineaMaxCar))
                End If

                ' Serials in column 10 are "#"-separated, and the loop stops before the last split
                ' element. For example, "A1#B2#" splits into "A1", "B2" and "" and prints the
                ' first two.
                If Trim(CStr(GVentas.Item(10, x).Value)) <> Nothing And Not PREPARAsERIAL Then
                    Dim numeroS() As String = Split(CStr(GVentas.Item(10, x).Value), "#")

                    For I = LBound(numeroS) To UBound(numeroS) - 1
                        sTa = Impr_thfka.SendCmd("@" + Microsoft.VisualBasic.Strings.Left("S/N: " + numeroS(I), NumLineaMaxCar))
                    Next
                End If
            Next

            'aqui se cierra el tique # 3
            sTa = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            ' If the close command is rejected, the transaction is cancelled before any discount,
            ' surcharge or payment is sent.
            If sTa = False Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 = True Then
                If SIcodigobarra = True Then
                    ' A barcode command for the order number is sent only when both Fis5 and
                    ' SIcodigobarra are set and BIO_CodigoBarra returns non-empty text.
                    Dim codb As String = BIO_CodigoBarra(CStr(PedNum), "y")
                    If codb <> "" Then sTa = Impr_thfka.SendCmd(codb)
                End If
            End If

            'aqui se imprime el resto de datos: descuento y/o reCargo y el pie de nota fiscal
            If prdes > 0 Then
                ' A discount of 5 formats as "05.00" and is sent as "p-0500"; the surcharge below
                ' uses "p+" in the same way.
                Dim Pdescuento As String = Format(prdes, "00.00")
                sTa = Impr_thfka.SendCmd("p-" + Replace(Replace(Pdescuento, ",", ""), ".", "")) 'precio descuento
                Thread.Sleep(50)
                If sTa = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim Precargo As String = Format(prRec, "00.00")
                sTa = Impr_thfka.SendCmd("p+" + Replace(Replace(Precargo, ",", ""), ".", "")) 'precio Recargo
                Thread.Sleep(50)
                If sTa = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            ' cou_men was reset to 0 earlier, so the extra message always goes out as line "i01",
            ' cut to 42 characters.
            If mensajeNuevo.Length > 2 Then
                cou_men = cou_men + 1
                sTa = Impr_thfka.SendCmd("i" + Format$(cou_men, "00") + Microsoft.VisualBasic.Strings.Left(mensajeNuevo, N1))
            End If

            'los nuevos campos aqui se imprimen las formas de pagos en Divisas
            If Cond_pago = True Then
                ' Credit sales send only "109" and register no payments. Cash sales pass the paid
                ' amounts and details to BIO_MediosdePagos, whose result becomes sTa.
                sTa = Impr_thfka.SendCmd("109")  'esto desplega informacion en la pantalla por PA
                Thread.Sleep(50)
            Else
                sTa = Me.BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If

            ' The receipt counts as printed only when no error flag was raised and the payment or
            ' closing command was accepted.
            If ModMain.PFNerror = False And sTa Then
                Return True
            Else
                ' The transaction is cancelled here only when the status read reports a problem.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception shows an error dialog, cancels the transaction and sets the shared
            ' error flag so later calls see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            ModMain.PFNerror = True
            Return False
        End Try

    End Function

End Class
