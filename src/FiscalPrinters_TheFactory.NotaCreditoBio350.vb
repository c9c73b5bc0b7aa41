' Prints a fiscal credit note by sending text commands through Impr_thfka.SendCmd, with its line
' items read from a DataGridView. The steps run in this order: a status check, numbered "i" header
' lines, one item command per grid row with optional discount and "@" comment lines, the "3"
' command, an optional barcode, the general discount and surcharge, a trailing message and finally
' payment. The shared flag PFNerror is tested before the header, before the items and at the end,
' and it is set True when an exception is caught. Checked failures call BIO_CancelTR and return
' False.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports TfhkaNet.IF
Partial Public Class FiscalPrinters_TheFactory

#Region "   The Factory  "

    ''' <summary>
    ''' Returns True only when PFNerror is still False and the final payment command reported
    ''' success. Grid rows are read by column index: 0 price, 2 description, 3 quantity, 5 tax name,
    ''' 7 warranty, 10 serials, 16 discount percent, 18 and 19 lot.
    ''' </summary>
    Friend Function BIO_350_LegNotaCr(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double,
                                           prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean,
                                           clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String,
                                           cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String,
                                           MontosPagados As Double(), MontosPagadosDet As String(), Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String) As Boolean

        Dim e As DataGridView
        ' With Option Strict Off this is a runtime cast. It runs before the Try block, so an Obji
        ' that is not a DataGridView throws out of the function uncaught.
        e = Obji

        Dim jj As Double
        Dim x As Char, mensajes As Short, mensajeNuevoi As Short
        Dim s As Boolean, k As Integer
        Dim cantidad As Double, porcent As Double

        ' k is the width of item descriptions and "@" comment lines. Longer text is cut to 37
        ' characters, and Fis3 adds one more 37-character slice.
        k = 37
        ' A True status read sets PFNerror. BIO_Checkflagf21 also runs and a pause follows before
        ' the flag is tested, so the sale is cancelled before anything is sent.
        If BIO_GetReadStatus() Then PFNerror = True
        BIO_Checkflagf21()
        Thread.Sleep(100)
        If PFNerror = True Then
            Call BIO_CancelTR()
            Return False
        End If
        Try
            ' mensajes numbers the header lines i01, i02 and so on, while mensajeNuevoi numbers
            ' the trailing message separately, starting again at 01.
            mensajes = 0
            mensajeNuevoi = 0

            ' Header lines are 56 characters wide. "CLIENTE: " uses 9 of them, which leaves 47 for
            ' the name.
            Dim numCarac As Integer = 56

            ' Comparing a string with Nothing treats "" as equal, so the client block needs both
            ' the name and the id to be non-empty.
            If clinti <> Nothing And cii <> Nothing Then

                mensajes = mensajes + 1
                s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left(IDpais.ToString + " " + cii, 30))

                If s = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

                mensajes = mensajes + 1
                s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left("CLIENTE: " + Left(UCase(clinti), numCarac - 9), numCarac))

                If s = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

                ' Example: a 60-character name prints characters 1 to 47 on the CLIENTE line and
                ' 48 to 60 here. Anything past character 103 is not printed.
                If clinti.Length > (numCarac - 9) Then
                    mensajes = mensajes + 1
                    s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Mid(UCase(clinti), (numCarac - 9) + 1, numCarac))
                End If

                If diri <> Nothing Then
                    mensajes = mensajes + 1
                    s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left(diri, numCarac))
                    ' An address over 56 characters continues on one more line, and text past
                    ' character 112 is dropped.
                    If diri.Length > numCarac Then
                        mensajes = mensajes + 1
                        s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Mid(diri, numCarac + 1, numCarac))
                    End If
                End If

                If tili <> Nothing Then
                    mensajes = mensajes + 1
                    s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left("Tlf: " + tili, numCarac))
                End If

            End If

            ' The affected invoice and printer serial lines are sent whether or not client data
            ' was given.
            mensajes = mensajes + 1
            s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left("Factura Afec: " + nota1 + " - Fecha " + nota2, numCarac))

            mensajes = mensajes + 1
            s = Impr_thfka.SendCmd("i" + Format(mensajes, "00") + Left("Impresora: " + serialprt1, numCarac))


            ' PFNerror is read again here, so a flag raised while the header was sent cancels the
            ' note before any item.
            If PFNerror = True Then
                Call BIO_CancelTR()
                Return False
            End If
            Dim i As Integer
            For i = 0 To e.Rows.Count - 1

                '@@@@@@ Impuesto.
                If e.Item(5, i).Value = DevTaxNameSTR(0) Then
                    x = "0"
                ElseIf e.Item(5, i).Value = DevTaxNameSTR(1) Then
                    x = "1"
                ElseIf e.Item(5, i).Value = DevTaxNameSTR(2) Then
                    x = "2"
                ElseIf e.Item(5, i).Value = DevTaxNameSTR(3) Then
                    x = "3"
                Else
                    x = "0"
                End If
                '@@@@@@ % Desc
                porcent = 0
                If IsNumeric(e.Item(16, i).Value) Then
                    porcent = e.Item(16, i).Value
                End If
                '@@@@@@ Cantidad
                cantidad = e.Item(3, i).Value
                '@@@@@@ Precio
                jj = cantidad * CDbl(e.Item(0, i).Value)
                '@@@@@@ Descripcion
                Dim RazonDescripcion As String
                RazonDescripcion = e.Item(2, i).Value
                ' When Fis1 is set, the printed description becomes column 1, a dash and then
                ' column 2.
                If Fis1 = True Then RazonDescripcion = e.Item(1, i).Value.ToString + "-" & e.Item(2, i).Value

                '@@@@@@ Si No es gasto
                If CDbl(e.Item(0, i).Value) <= 0 Then
                    s = Impr_thfka.SendCmd("@" + Left(RazonDescripcion, k))
                Else
                    '@@@@@@ Item Precio y cantidad
                    Dim fmt_pos As String, fmt_qty As String
                    ' fmt_pos holds the quantity formatted with IdBsFormat, and fmt_qty holds the
                    ' price padded to "00000.000". Both have their separators stripped, so a price
                    ' of 12.5 becomes "00012500".
                    fmt_pos = Replace(Replace(Format(cantidad, IdBsFormat), ",", ""), ".", "")
                    fmt_qty = Replace(Replace(Format(CDbl(e.Item(0, i).Value), "00000.000"), ",", ""), ".", "")
                    Dim parati As String
                    ' Item command: "d", then the tax code, the price digits, the quantity digits
                    ' and the description.
                    parati = "d" & x & fmt_pos & fmt_qty & Left(ReemP(RazonDescripcion), k)
                    ' SendCmd is called once and the loop does not resend. It only waits: one 60
                    ' ms pass if s is True, or 15 passes (about 900 ms) if it is False.
                    Dim intentos As Integer = 0
                    s = Impr_thfka.SendCmd(parati)
                    Do
                        Thread.Sleep(60)
                        intentos = intentos + 1
                    Loop Until s = True Or intentos = 15

                    If intentos = 15 And s = False Then
                        ' The row amount jj is stored in TotalWorkBs before cancelling. The status
                        ' result zz is not used afterwards.
                        TotalWorkBs = jj
                        Dim zz As Boolean = BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                '@@@@@@ Descuento por item
                If porcent > 0 Then
                    Dim prRecob As String
                    ' Example: 10 percent formats as "10.00", which is stripped to "1000" and sent
                    ' as "p-1000" right after the item it applies to.
                    prRecob = Format(porcent, "00.00")
                    s = Impr_thfka.SendCmd("p" & "-" & Replace(Replace(prRecob, ",", ""), ".", ""))
                    Thread.Sleep(50)
                    If s = False Then
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If
                '@@@@@ Adicional Caracteres.
                If Fis3 = True And RazonDescripcion.Length > k Then
                    s = Impr_thfka.SendCmd("@" + Mid(RazonDescripcion, k + 1, k))
                End If
                '@@@@@ Lote y Fecha de Vencimiento.
                Dim lote As String
                lote = ""
                ' A lot line is added only when both columns 18 and 19 hold text, giving " Lote #
                ' A-B".
                If CStr(e.Item(18, i).Value) <> "" And CStr(e.Item(19, i).Value) <> "" Then
                    lote = " Lote # " & e.Item(18, i).Value & "-" & e.Item(19, i).Value
                End If
                If Val(e.Item(20, i).Value) <> 0 And Val(e.Item(21, i).Value) <> 0 Then
                End If
                If lote.Length > 3 Then
                    s = Impr_thfka.SendCmd("@" + Left(lote, k))
                End If
                If Fis2 = True And e.Item(7, i).Value <> Nothing Then
                    s = Impr_thfka.SendCmd("@" + " Garantia: " & Left(e.Item(7, i).Value, k))
                End If
                '@@@@@@ Serial

                If Trim(e.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim serialx() As String
                    Dim qq As Integer
                    serialx = Split(e.Item(10, i).Value, "#")
                    For qq = LBound(serialx) To UBound(serialx) - 1
                        s = Impr_thfka.SendCmd("@" + Left("S/N: " + serialx(qq), k))
                    Next
                End If

            Next

            '@@@@@@ Total.
            s = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            ' A failed "3" command cancels the note before any barcode, general percentage or
            ' payment is sent.
            If s = False Then
                Call BIO_CancelTR()
                Return False
            End If
            '@@@@@@ Codigo de Barra.
            If Fis5 = True Then
                If SIcodigobarra = True Then
                    Dim codBar As String
                    codBar = BIO_CodigoBarra(PedNum, "y")
                    If codBar <> "" Then
                        s = Impr_thfka.SendCmd(codBar)
                    End If
                End If
            End If
            '@@@@@@ Porcentaje de Descuento General
            If prdes > 0 Then
                Dim prDes_s As String
                prDes_s = Format(prdes, "00.00")
                s = Impr_thfka.SendCmd("p" & "-" & Replace(Replace(prDes_s, ",", ""), ".", ""))
                Thread.Sleep(50)
                If s = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If
            '@@@@@@ Porcentaje de Recargo General
            If prRec > 0 Then
                Dim prRec_s As String
                prRec_s = Format(prRec, "00.00")
                s = Impr_thfka.SendCmd("p" & "+" & Replace(Replace(prRec_s, ",", ""), ".", ""))
                Thread.Sleep(50)
                If s = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If
            '@@@@@@ Nuevo Mensaje
            If mensajeNuevo.Length > 2 Then
                mensajeNuevoi = mensajeNuevoi + 1
                s = Impr_thfka.SendCmd("i" & Format(mensajeNuevoi, "00") & Left(mensajeNuevo, numCarac))
            End If
            '@@@@@@ Efectivo
            If Cond_pago = True Then
                s = Impr_thfka.SendCmd("109")
                Thread.Sleep(50)
            Else
                s = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If


            ' The result depends on PFNerror and on the payment or closing command's result.
            If PFNerror = False And s Then
                Return True
            Else
                ' On failure the status is read again, and the cancel is sent only if that read
                ' returns True.
                If BIO_GetReadStatus() Then Call BIO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' Any exception shows a message, cancels the transaction and leaves PFNerror True for
            ' any code that reads it later.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

#End Region


End Class
