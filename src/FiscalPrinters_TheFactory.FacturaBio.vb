' Prints one invoice on a fiscal printer through Impr_thfka.SendCmd, in a fixed order: port setup
' and status check, customer header lines, one item command per grid row with its extra text
' lines, then discount or surcharge, footer lines, payment and closing. Item data is read by
' column index from the DataGridView passed as Obji. Each abort path calls BIO_CancelTR before
' returning False. The shared PFNerror flag blocks the start and also decides the final result.
Imports System.DBNull
Imports System.Environment
Imports System.Drawing.Printing
Imports TfhkaNet.IF
Imports TfhkaNet.Tfhka
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports TfhkaNet.Reglas
Imports System.Threading

Partial Public Class FiscalPrinters_TheFactory
#Region "WorkText"
#End Region
#Region "Bio Factory"
    ''' <summary>
    ''' Returns True or False boxed as Object. The caller must pass a DataGridView as Obji, because
    ''' it is cast directly on the next line.
    ''' </summary>
    Friend Function BIO_Legal(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, NmontoIGTF As Double) As Object
        Dim Gst As DataGridView = Obji
        Dim MontoTotalLin As Double
        Dim PrecioLinea As Double
        Dim longStr As Integer = 120
        Dim i_tasaIva As Char
        Dim montoRetencionIva As Double = 0
        Dim rst As Boolean
        Dim G_Addtx As String = "F+"
        Dim i As Short
        Dim j As Short
        BIO_Iniciopts()
        ' A True status is treated as an error. The ports are then opened again through
        ' BIO_IniciarPuertosInForze and the status is read once more; only a second True keeps
        ' PFNerror set and aborts the invoice.
        If BIO_GetReadStatus() = True Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        Else
            BIO_Checkflagf21()
            System.Threading.Thread.Sleep(20)
            Try
                ' Header lines are cut to 48 characters. i starts at 0 as a Short default, so the
                ' first numbered header line is "01".
                Dim lenCliInfo As Integer = 48
                ' "iR*" carries the ID cut to 30 characters and "iS*" the name cut to 34. A name
                ' longer than 34 characters continues on an "i00" line from character 35.
                If clinti <> Nothing And cii <> Nothing Then
                    rst = Impr_thfka.SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30)) : If rst = False Then : BIO_CancelTR() : Return False : End If

                    rst = Impr_thfka.SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, 34)) : If rst = False Then : BIO_CancelTR() : Return False : End If
                    ' The rest of the name is upper-cased here, and the result of this send is not
                    ' checked.
                    If clinti.Length > 34 Then : rst = Impr_thfka.SendCmd("i00" & Microsoft.VisualBasic.Mid(UCase(clinti), 35, lenCliInfo)) : End If

                    If diri <> Nothing Then
                        ' Numbered header lines use counter i formatted as two digits (1 gives
                        ' "01"). An address longer than 48 characters spills into a second
                        ' numbered line starting at character 49.
                        i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left(diri, lenCliInfo))
                        If diri.Length > lenCliInfo Then : i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Microsoft.VisualBasic.Mid(diri, lenCliInfo + 1, lenCliInfo)) : End If
                    End If
                    If tili <> Nothing Then : i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Microsoft.VisualBasic.Left("Tlf: " + tili, lenCliInfo)) : End If
                End If

                Dim S_Opcion As String = ""
                ' The order text is cut to 19 characters and followed by two spaces. A seller
                ' longer than 2 characters is appended, cut to 29 characters (48 minus 19), so the
                ' whole line fits in 48.
                S_Opcion = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) + "  "
                If vendedor.Length > 2 Then : S_Opcion += Microsoft.VisualBasic.Left("Vend: " + vendedor, lenCliInfo - 19) : End If
                i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left(S_Opcion, lenCliInfo))

                If cartaAval <> Nothing Then
                    i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left("Carta Aval #: " + cartaAval.ToUpper() + " De Fecha: " + cartafecha, lenCliInfo))
                End If
                If cpaciente <> Nothing Then
                    i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left("Paciente: " & cpaciente + " " + IDpais.ToString + " " + ciipaciente, lenCliInfo))
                End If
                If ciipaciente <> Nothing Then
                    i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left("Intervencion: " & cintervencion & " Historia: " + chistoria, lenCliInfo))
                End If

                ' This block runs only while fewer than 9 numbered lines are used. The
                ' sale-condition line is sent with the same i as the order line just before it.
                If i < 9 Then
                    i = i + 1 : rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left(S_Opcion, lenCliInfo))
                    If Cond_pago = True Then
                        rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, lenCliInfo))
                    Else
                        rst = Impr_thfka.SendCmd("i" & Format(i, "00") & Left("VENTA DE CONTADO", lenCliInfo))
                    End If
                End If

                ' PFNerror is checked again before any item is sent, so a failure during the
                ' header stops the invoice here.
                If PFNerror = True Then : BIO_CancelTR() : Return False : End If
                For L = 0 To Gst.Rows.Count - 1
                    ' Column 5 holds the tax name, which maps to digit 0 to 3 by its position in
                    ' DevTaxNameSTR. An unmatched name falls back to "0".
                    If Gst.Item(5, L).Value = DevTaxNameSTR(0) Then
                        i_tasaIva = "0"
                    ElseIf Gst.Item(5, L).Value = DevTaxNameSTR(1) Then
                        i_tasaIva = "1"
                    ElseIf Gst.Item(5, L).Value = DevTaxNameSTR(2) Then
                        i_tasaIva = "2"
                    ElseIf Gst.Item(5, L).Value = DevTaxNameSTR(3) Then
                        i_tasaIva = "3"
                    Else
                        i_tasaIva = "0"
                    End If

                    If IsNumeric(Gst.Item(16, L).Value) Then : montoRetencionIva = Gst.Item(16, L).Value : Else : montoRetencionIva = 0 : End If
                    PrecioLinea = CDbl(Gst.Item(3, L).Value)
                    ' Column 3 is the unit price and column 0 the quantity. MontoTotalLin is used
                    ' only to fill TotalWorkBs when this row fails.
                    MontoTotalLin = CDbl(PrecioLinea * CDbl(Gst.Item(0, L).Value))
                    Dim DescripLarga As String = Gst.Item(2, L).Value
                    If Fis1 = True Then
                        DescripLarga = "|" & Gst.Item(1, L).Value.ToString & "|" & Gst.Item(2, L).Value
                    End If
                    DescripLarga = DescripLarga
                    ' A row with zero or negative quantity is printed only as a text line and
                    ' never as a sold item.
                    If CDbl(Gst.Item(0, L).Value) <= 0 Then
                        rst = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(DescripLarga, longStr))
                    Else
                        Dim strPrice As String = Format(PrecioLinea, "0.00")
                        Dim strCant As String = Format(CDbl(Gst.Item(0, L).Value), "0.000")
                        ' Example: price 12.5, quantity 2 and tax digit 1 give
                        ' "GF+112.50||2.000||" followed by the description after ReemP, cut to 120
                        ' characters.
                        Dim strDescrip As String = "G" & G_Addtx & i_tasaIva & strPrice & "||" & strCant & "||" & Left(ReemP(DescripLarga), longStr)
                        Dim contadorProblema As Integer = 0
                        rst = (Impr_thfka.SendCmd(strDescrip))
                        ' The loop does not resend the command; it only waits. After a successful
                        ' send it sleeps once for 60 ms. After a failed send it waits 15 times,
                        ' about 900 ms, and then the row aborts.
                        Do
                            Thread.Sleep(60)
                            contadorProblema = contadorProblema + 1
                        Loop Until (rst = True Or contadorProblema = 15)
                        If contadorProblema = 15 And rst = False Then
                            TotalWorkBs = MontoTotalLin
                            BIO_GetReadStatus()
                            BIO_CancelTR()
                            Return False
                        End If
                    End If

                    ' Column 16, when numeric and positive, adds a "GP-*" command with two
                    ' decimals after the item. This is the same prefix used below for the invoice
                    ' discount.
                    If montoRetencionIva > 0 Then
                        Dim RetenValorStr As String = Format(montoRetencionIva, "0.00")
                        rst = (Impr_thfka.SendCmd("GP-*" & RetenValorStr))
                        Thread.Sleep(50)
                        If rst = False Then : BIO_CancelTR() : Return (False) : End If
                    End If

                    ' With Fis3, a description longer than 120 characters continues on a text line
                    ' holding characters 121 to 240.
                    If Fis3 And DescripLarga.Length > longStr Then
                        rst = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Mid(DescripLarga, longStr + 1, longStr))
                    End If
                    ' The lot line appears only when both column 18 and column 19 are non-empty.
                    If CStr(Gst.Item(18, L).Value) <> "" And CStr(Gst.Item(19, L).Value) <> "" Then
                        Dim LoteStr As String = "Lote # " & Gst.Item(18, L).Value & "-" & Gst.Item(19, L).Value
                        rst = Impr_thfka.SendCmd("@" & Left(LoteStr, longStr))
                    End If
                    If Fis2 And Gst.Item(7, L).Value <> Nothing Then : rst = Impr_thfka.SendCmd("@ Garantia: " & Left(Gst.Item(7, L).Value, longStr)) : End If
                    If Trim(Gst.Item(10, L).Value) <> Nothing And PREPARAsERIAL = False Then
                        ' Column 10 holds serials separated by "#". The loop stops before the last
                        ' element, so "A#B#" prints A and B, while "A#B" prints only A.
                        Dim VecSer() As String = Split(Gst.Item(10, L).Value, "#", True)
                        For s = LBound(VecSer) To UBound(VecSer) - 1
                            rst = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & VecSer(s), longStr))
                            System.Threading.Thread.Sleep(20)

                        Next
                    End If
                Next

                ' "3" is sent once, after all rows and before the barcode, discount and surcharge.
                ' A failure cancels the invoice.
                rst = Impr_thfka.SendCmd("3")
                Thread.Sleep(50)
                If rst = False Then : BIO_CancelTR() : Return False : End If
                If Fis5 Then
                    If SIcodigobarra Then
                        ' The barcode command is sent only when BIO_CodigoBarra returns a
                        ' non-empty string.
                        Dim strCodBarr As String = BIO_CodigoBarra(PedNum, "y")
                        If strCodBarr <> "" Then
                            rst = Impr_thfka.SendCmd(strCodBarr)
                        End If
                    End If
                End If
                ' prdes and prRec are sent as amounts with two decimals, not as percentages, and
                ' only when they are greater than zero.
                If prdes > 0 Then
                    Dim Descuento1Str As String = Format(prdes, "0.00")
                    rst = (Impr_thfka.SendCmd("GP-*" & Descuento1Str))
                    Thread.Sleep(50)
                    If rst = False Then : BIO_CancelTR() : Return (False) : End If
                End If

                If prRec > 0 Then
                    Dim RecargoValorStr As String = Format(prRec, "0.00")
                    rst = (Impr_thfka.SendCmd("GP+*" & RecargoValorStr))
                    Thread.Sleep(50)
                    If rst = False Then : BIO_CancelTR() : Return (False) : End If
                End If

                ' Footer lines use their own counter j, so they are numbered from "01" again,
                ' independent of the header lines.
                If mensajeNuevo.Length > 2 Then
                    j = j + 1 : rst = Impr_thfka.SendCmd("i" & Format(j, "00") & Left(mensajeNuevo, lenCliInfo))
                End If

                If Fis8 Then
                    j = j + 1 : rst = Impr_thfka.SendCmd("i" & Format(j, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), lenCliInfo))
                End If

                ' A credit sale goes through BIO_MediosdePagos only when there is an IGTF amount;
                ' otherwise it closes with "109". A cash sale always goes through
                ' BIO_MediosdePagos. Either way, a False result cancels the invoice.
                If Cond_pago Then
                    If NmontoIGTF > 0 Then
                        rst = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                        Thread.Sleep(50)
                    Else
                        rst = Impr_thfka.SendCmd("109") 'total y cierre
                        Thread.Sleep(50)
                    End If
                Else
                    rst = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Thread.Sleep(50)
                End If
                If rst = False Then : BIO_CancelTR() : Return False : End If

                If VlFlag50 = 1 Then
                    rst = Impr_thfka.SendCmd("199") 'flag 50-agresivo.
                End If

                ' PFNerror is read once more because it is shared state that the called BIO_
                ' routines can set. A failure found here cancels only if the status read still
                ' returns True.
                If PFNerror = False Then
                    Return (True)
                Else
                    If BIO_GetReadStatus() = True Then : BIO_CancelTR() : End If
                    Return (False)
                End If

            Catch ex As Exception
                ' Any exception after the status check shows this message, cancels the document
                ' and leaves PFNerror set, which later calls can see.
                MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
                BIO_CancelTR()
                PFNerror = True : Return False
            End Try
        End If
    End Function
#End Region

End Class
