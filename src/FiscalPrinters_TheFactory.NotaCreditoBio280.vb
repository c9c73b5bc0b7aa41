' Sends a fiscal document to the printer through Impr_thfka.SendCmd, one command string at a time,
' built from the customer data, a DataGridView of item rows and the payment details. The order is
' a status check, customer header and notes, one block per item row, the "3" command, an optional
' barcode, a percentage discount or surcharge, an optional message, and then payment. Failures are
' tracked in the shared PFNerror flag, and the key steps call BIO_CancelTR and return False when
' they fail. The Fis1, Fis2, Fis3 and Fis5 flags switch optional output on or off, and TotalWorkBs
' receives the amount of an item row that could not be sent.
Imports System.Web
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.IO.Ports         'libreria para el acceso al puerto serie
Imports System.Threading

Partial Public Class FiscalPrinters_TheFactory



    ''' <summary>
    ''' Returns True only when PFNerror is still False and the payment step was accepted. Item rows
    ''' are read by column index: 0 quantity, 2 code, 3 price, 5 tax name, 10 serials, 16 surcharge,
    ''' 18 and 19 lot.
    ''' </summary>
    Friend Function BIO280_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                                    ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                    Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                                    ByVal tili As String, FechaEmite As String, FechaVence As String, ByVal vendedor As String,
                                    ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
                                    ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                    ByVal MontosPagados As Double(), ByVal MontosPagadosDet As String(), ByVal Mipago1 As Double,
                                    ByVal mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String,
                                    serialprt1 As String
                                    ) As Boolean

        'internally called to print information
        'Printer status is checked before sentding the commands

        Dim DGV1 As System.Windows.Forms.DataGridView = Obji

        Dim Precio As Double
        Dim recargo As Double
        Dim success As Boolean
        Dim iCountLine As Short
        Dim iCountLinePag As Short

        Dim c As Integer
        Dim limite As Integer

        Dim importe As Double

        ' Maximum length of each item description or comment line; longer codes are cut here or,
        ' under Fis3, continued on one more line.
        limite = 120

        ' A True status read marks the whole job as failed before anything is sent, so the check
        ' below cancels at once.
        If BIO_GetReadStatus() Then PFNerror = True

        BIO_Checkflagf21()

        Thread.Sleep(100)

        '==============================================================================
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        '==============================================================================

        Try

            Dim SpaciosCliente As Integer
            SpaciosCliente = 42

            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' The name is cut to 42 - 13 = 29 characters.
            success = Impr_thfka.SendCmd("iS*" & Left(clinti, SpaciosCliente - 13)) ' Nombre del Cliente  
            If Not success Then

                BIO_CancelTR()
                Return False

            End If

            success = Impr_thfka.SendCmd("iR*" & Left(cii, 30)) ' Cedula del Cliente                     
            If Not success Then

                BIO_CancelTR()
                Return False

            End If

            'Notas
            If serialprt1 = "" Then serialprt1 = "No Aplica"
            ' A failure in the three note commands only sets PFNerror. The job goes on until the
            ' check after the header, which cancels before any item is sent.
            success = Impr_thfka.SendCmd("iF*" & Left(nota1, 15))
            If Not success Then
                PFNerror = True
            End If

            success = Impr_thfka.SendCmd("iI*" & Left(serialprt1, 32))
            If Not success Then
                PFNerror = True
            End If

            ' Sends the first six and last two characters of nota2, so "ABCDEFGHIJ" gives
            ' "ABCDEFIJ". A shorter value repeats characters: "ABC" gives "ABCBC".
            success = Impr_thfka.SendCmd("iD*" & Left(nota2, 6) & Right(nota2, 2))
            If Not success Then
                PFNerror = True
            End If


            ' The address gets a second line only above 42 characters. That line holds characters
            ' 43 to 84, and anything past 84 is not sent.
            If diri <> Nothing Then
                ' Header lines are numbered from 01, so a 50-character address uses i01 and i02
                ' and the phone then takes i03. The result of these sends is not checked.
                iCountLinePag += 1
                success = Impr_thfka.SendCmd("i" & Format(iCountLinePag, "00") & Left(diri, SpaciosCliente)) ' dir del Cliente 
                If diri.Length > SpaciosCliente Then
                    iCountLinePag += 1
                    success = Impr_thfka.SendCmd("i" & Format(iCountLinePag, "00") & Mid(diri, SpaciosCliente + 1, SpaciosCliente))
                End If

            End If

            If tili <> Nothing Then
                iCountLinePag += 1
                success = Impr_thfka.SendCmd("i" & Format(iCountLinePag, "00") & Left("Tlf: " & tili, SpaciosCliente))
            End If

            If PFNerror Then

                BIO_CancelTR()
                Return False

            End If

            '************************************************************************************************************************************

            'Imprimir Items
            For c = 0 To DGV1.Rows.Count - 1

                Dim tipoPF As String

                ' Column 5 is matched against the four tax names in DevTaxNameSTR to pick rate
                ' code 0 to 3.
                If (DGV1.Item(5, c).Value = DevTaxNameSTR(0)) Then
                    ' es Exento
                    tipoPF = "0"


                ElseIf (DGV1.Item(5, c).Value = DevTaxNameSTR(1)) Then
                    ' es G
                    tipoPF = "1"

                ElseIf (DGV1.Item(5, c).Value = DevTaxNameSTR(2)) Then
                    ' es g2
                    tipoPF = "2"
                ElseIf (DGV1.Item(5, c).Value = DevTaxNameSTR(3)) Then
                    ' es Ivag3
                    tipoPF = "3"

                Else
                    ' no encontrado, se aplica exento 
                    tipoPF = "0"

                End If

                ' recargo is 0 when this cell is not numeric.
                If IsNumeric(DGV1.Item(16, c).Value) Then
                    recargo = CDbl(DGV1.Item(16, c).Value)
                Else
                    recargo = 0
                End If

                Precio = CDbl(DGV1.Item(3, c).Value)
                ' Row amount used only if sending the row fails, where it is stored in
                ' TotalWorkBs.
                importe = Precio * CDbl(DGV1.Item(0, c).Value)

                Dim CodigoItem As String = DGV1.Item(2, c).Value


                If Fis1 = True Then
                    ' With Fis1 the column 1 value is put in front, for example "X" and "123" give
                    ' "X-123".
                    CodigoItem = DGV1.Item(1, c).Value.ToString & "-" & DGV1.Item(2, c).Value

                End If

                ' A row with zero or negative quantity prints only its code as a comment line,
                ' with no sale line.
                If CDbl(DGV1.Item(0, c).Value) <= 0 Then
                    success = Impr_thfka.SendCmd("@" & Left(CodigoItem, limite))

                Else

                    ' Both numbers are sent as digits only, with commas and points removed.
                    ' Quantity 2 formats as "00002.000" and is sent as "00002000", and 1.5 is sent
                    ' as "00001500".
                    Dim precioF As String = Replace(Replace(Format(Precio, IdBsFormat), ",", ""), ".", "")
                    Dim unitF As String = Replace(Replace(Format(CDbl(DGV1.Item(0, c).Value), "00000.000"), ",", ""), ".", "")
                    Dim data As String


                    data = "d" & tipoPF & precioF & unitF & Left(ReemP(CodigoItem), limite)
                    Dim cont As Integer = 0
                    success = Impr_thfka.SendCmd(data)

                    ' The command is not sent again here. After a successful send there is one 60
                    ' ms pause, and after a failed one there are 15 pauses (about 900 ms) before
                    ' the row is given up.
                    Do
                        Thread.Sleep(60)
                        cont += 1
                    Loop Until success Or cont = 15

                    ' Before cancelling, the failed row's amount is stored and the status is read
                    ' again.
                    If cont = 15 And success = False Then

                        TotalWorkBs = importe
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False

                    End If

                End If

                If recargo > 0 Then
                    ' A row surcharge of 5 is sent as "0500" and 12.5 as "1250". A failure cancels
                    ' the whole job.
                    Dim recF As String = Format(recargo, "00.00")
                    success = Impr_thfka.SendCmd("p-" & Replace(Replace(recF, ",", ""), ".", ""))
                    Thread.Sleep(50)

                    If success = False Then
                        BIO_CancelTR()
                        Return False

                    End If
                End If


                ' With Fis3, characters 121 to 240 of a long code go out as one more comment line,
                ' and anything past 240 is not printed.
                If Fis3 And CodigoItem.Length > limite Then
                    success = Impr_thfka.SendCmd("@" & Mid(CodigoItem, limite + 1, limite))


                End If

                Dim lote As String = ""

                ' A lot line is printed only when both columns 18 and 19 hold text, for example "
                ' Lote # A1-2024".
                If CStr(DGV1.Item(18, c).Value) <> "" And CStr(DGV1.Item(19, c).Value) <> "" Then
                    lote = " Lote # " & DGV1.Item(18, c).Value & "-" & DGV1.Item(19, c).Value

                End If

                If Val(DGV1.Item(20, c).Value) <> 0 And Val(DGV1.Item(21, c).Value) <> 0 Then


                End If

                If lote.Length > 3 Then
                    success = Impr_thfka.SendCmd("@" & Left(lote, limite))

                End If

                'Si Garantia
                If Fis2 And DGV1.Item(7, c).Value <> Nothing Then
                    success = Impr_thfka.SendCmd("@ Garantia: " & Left(DGV1.Item(7, c).Value, limite))
                End If

                ' Column 10 holds serial numbers separated by "#". Nothing is printed from it
                ' while PREPARAsERIAL is set.
                If Trim(DGV1.Item(10, c).Value) <> Nothing And Not PREPARAsERIAL Then

                    Dim Cadenaleer As String = DGV1.Item(10, c).Value
                    Dim token() As String
                    Dim i As Integer

                    'Aqui, separamos en tokens, los cuales los dividimos por el delimitador '#', que almacenamos en la variable token() array en la variable  Cadenaleer
                    token = Split(Cadenaleer, "#")

                    ' The loop stops before the last token. "A1#B2#" prints A1 and B2, but "A1#B2"
                    ' prints only A1.
                    For i = LBound(token) To UBound(token) - 1

                        success = Impr_thfka.SendCmd("@" & Left("S/N: " & token(i), limite)) ' descripcion fiscal
                    Next

                End If

            Next

            '*****************************************************************************************************************************************

            success = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)

            If success = False Then
                BIO_CancelTR()
                Return False
            End If

            '*******************************************************************************************************************************

            'Codigo de Barra. 
            If Fis5 Then

                If SIcodigobarra Then

                    ' Barcode text is built from PedNum, and an empty result sends nothing.
                    Dim stringCodigoBarras As String = BIO_CodigoBarra(PedNum, "y")

                    If stringCodigoBarras <> "" Then

                        success = Impr_thfka.SendCmd(stringCodigoBarras)
                    End If
                End If
            End If


            'Descuento
            If prdes > 0 Then
                ' A discount of 10 percent formats as "10.00" and is sent as "p-1000". A surcharge
                ' below uses "p+" in the same format.
                Dim prdesF As String = Format(prdes, "00.00")
                success = Impr_thfka.SendCmd("p-" & Replace(Replace(prdesF, ",", ""), ".", ""))
                Thread.Sleep(50)

                If success = False Then

                    BIO_CancelTR()
                    Return False

                End If

            End If

            'Recargo
            If prRec > 0 Then
                Dim subR As String = Format(prRec, "00.00")
                success = Impr_thfka.SendCmd("p+" & Replace(Replace(subR, ",", ""), ".", ""))
                Thread.Sleep(50)

                If success = False Then

                    BIO_CancelTR()
                    Return False

                End If

            End If

            If mensajeNuevo.Length > 2 Then
                iCountLine += 1

                success = Impr_thfka.SendCmd("i" & Format(iCountLine, "00") & Left(mensajeNuevo, SpaciosCliente))
            End If

            ' With Cond_pago only command "109" is sent. Otherwise BIO_MediosdePagos sends the
            ' split payments, and its result decides success.
            If Cond_pago Then
                success = Impr_thfka.SendCmd("109")
                Thread.Sleep(50)
            Else
                success = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If


            ' True requires both no earlier flagged error and a successful payment step.
            If Not PFNerror And success Then
                Return True
            End If

            ' After a failure, the job is cancelled only if the status read reports a problem.
            If BIO_GetReadStatus() Then

                BIO_CancelTR()

            End If

            Return False

        Catch ex As Exception
            ' Any exception shows a message, cancels the job and sets PFNerror, so later calls
            ' start out seeing the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")

            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

        '******************************************************************************************************

    End Function


End Class
