' Prints a fiscal invoice by sending command strings through impr_thfka.SendCmd, built from the
' caller's customer fields and the rows of a DataGridView. HKA112_Legal checks printer status
' first. It then sends numbered header lines, one sale command per grid row with optional discount
' and comment lines, a subtotal, any global discount or surcharge and a closing message. It ends
' with either a credit close or the payment routine. The shared PFNerror flag gates both the start
' and the result, and each critical send that fails calls BIO_CancelTR and returns False. An
' exception also cancels the transaction and sets PFNerror.
Imports System.Threading
Imports System.IO.Ports
Imports TfhkaNet.IF
Imports System.Data.SqlClient
Imports Clinicas.FiscalPrinters_TheFactory
Imports DFiscalCOM
Imports DTPDFiscalCOM

Partial Public Class FiscalPrinters_TheFactory


    ''' <summary>
    ''' Returns True only when PFNerror is still False and the final credit or payment step reported
    ''' success. Obji is assigned straight to a DataGridView, so it must be one.
    ''' </summary>
    Friend Function HKA112_Legal(det_Pago As String, Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
                                   ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                                   ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String,
                                   ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
                                   ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, MontosPagados() As Double,
                                   MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String) As Boolean

        Dim Det_Cant As String

        ' Header line counters start at zero and are incremented before each use, so the first
        ' header line is sent as "i01". linkPrincipal2 numbers the trailing message separately.
        Dim linkPrincipal As Short
        Dim linkPrincipal2 As Short
        Dim x As Integer


        Dim Dgd As DataGridView = Obji
        Dim NeToo As Double
        Dim tot_w As Double
        Dim Det_Iva As String
        Dim Impuesto As Char


        Dim nota As String


        ' Maximum length of an item description or comment line sent with "@".
        Dim Ln_cliFTpre As Integer = 116
        Dim RiFi As Boolean
        Dim Det_Artcd As String


        ' A True read status marks the transaction as failed. BIO_Checkflagf21 and a 100 ms pause
        ' follow before PFNerror is tested.
        If BIO_GetReadStatus() = True Then PFNerror = True

        BIO_Checkflagf21()

        Thread.Sleep(100)


        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try

            ' Width of every header line.
            Dim NmzChr As Integer = 56
            Dim enviodo As Boolean

            ' The customer block is printed only when both the name and the ID are given. Only
            ' failures on the ID and name lines abort the invoice.
            If clinti <> Nothing And cii <> Nothing Then
                linkPrincipal = linkPrincipal + 1
                ' For example, the first customer line becomes "i01" followed by IDpais, a space
                ' and cii, cut to 30 characters.
                Det_Artcd = "i" & Format(linkPrincipal, "00") & Left(IDpais.ToString + " " + cii, 30)
                RiFi = impr_thfka.SendCmd(Det_Artcd)
                If RiFi = False Then
                    BIO_CancelTR()
                    Return False
                End If

                linkPrincipal = linkPrincipal + 1
                ' "CLIENTE: " takes 9 characters, so the name is cut to 47 to keep the line at 56.
                Det_Artcd = "i" & Format(linkPrincipal, "00") & Left("CLIENTE: " + Left(UCase(clinti), NmzChr - 9), NmzChr)
                RiFi = impr_thfka.SendCmd(Det_Artcd)
                If RiFi = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' Names over 47 characters continue on a second line from position 48. A
                ' 60-character name prints 47 characters, then characters 48 to 60.
                If clinti.Length > NmzChr - 9 Then
                    linkPrincipal = linkPrincipal + 1
                    Det_Artcd = "i" & Format(linkPrincipal, "00") & Mid(UCase(clinti), NmzChr - 9 + 1, NmzChr)
                    RiFi = impr_thfka.SendCmd(Det_Artcd)

                End If

                If diri <> Nothing Then

                    linkPrincipal = linkPrincipal + 1
                    Det_Artcd = "i" & Format(linkPrincipal, "00") & Left(diri, NmzChr)
                    ' di1 holds address characters 57 to 112. It is sent as a second line only
                    ' when the address is longer than 56.
                    Dim di1 As String = Mid(diri, NmzChr + 1, NmzChr)


                    RiFi = impr_thfka.SendCmd(Det_Artcd)
                    If diri.Length > NmzChr Then linkPrincipal = linkPrincipal + 1 : Det_Artcd = "i" & Format(linkPrincipal, "00") & di1 : RiFi = impr_thfka.SendCmd(Det_Artcd)


                End If



                If tili <> Nothing Then

                    linkPrincipal = linkPrincipal + 1
                    Det_Artcd = "i" & Format(linkPrincipal, "00") & Left("Tlf: " + tili, NmzChr)
                    RiFi = impr_thfka.SendCmd(Det_Artcd)

                End If

            End If

            Dim deta2 As String = ""

            ' The order part is cut to 19 characters plus two spaces. The vendor is appended only
            ' when it has more than 2 characters, and the whole line is cut to 56.
            deta2 = Left("Pedido: " & PedNum, 19) & "  "


            If vendedor.Length > 2 Then deta2 = deta2 & Left("Vend: " + vendedor, NmzChr - 19)

            linkPrincipal = linkPrincipal + 1
            enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left(deta2, NmzChr))

            If cartaAval <> Nothing Then
                linkPrincipal = linkPrincipal + 1
                enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left("Carta Aval #: " + cartaAval.ToUpper + " De Fecha: " + cartafecha, NmzChr))
            End If

            If cpaciente <> Nothing Then
                linkPrincipal = linkPrincipal + 1
                enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left("Paciente: " + cpaciente + " " + IDpais.ToString + " " + ciipaciente, NmzChr))
            End If

            ' This line is printed based on the patient ID, although it shows intervention and
            ' history.
            If ciipaciente <> Nothing Then
                linkPrincipal = linkPrincipal + 1
                enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left("Intervencion: " + cintervencion + " Historia: " + chistoria, NmzChr))

            End If

            ' Runs only while fewer than 9 header lines have been used. The sale-condition line
            ' then uses the same line number as the repeated order line.
            If linkPrincipal < 9 Then
                linkPrincipal = linkPrincipal + 1
                enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left(deta2, NmzChr))


                ' Cond_pago True prints a credit sale with its due date. False prints a cash sale.
                If Cond_pago Then enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left("VENTA A CREDITO, Vence: " + FechaVence, NmzChr)) Else enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal, "00") & Left("VENTA DE CONTADO", NmzChr))

            End If

            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If

            ' Columns read per row: 0 quantity, 3 unit price, 2 description (prefixed by column 1
            ' when Fis1), 5 tax name, 16 discount, 7 guarantee, 10 serials, 18 and 19 lot.
            For x = 0 To Dgd.Rows.Count - 1

                Dim suma As Double
                ' The tax name picks the first character of the sale command: DevTaxNameSTR
                ' entries 0 to 3 map to space, "!", quote and "#". An unmatched name falls back to
                ' space.
                If Dgd(5, x).Value = DevTaxNameSTR(0) Then
                    Impuesto = " "c
                ElseIf Dgd(5, x).Value = DevTaxNameSTR(1) Then
                    Impuesto = "!"c
                ElseIf Dgd(5, x).Value = DevTaxNameSTR(2) Then
                    Impuesto = """"c
                ElseIf Dgd(5, x).Value = DevTaxNameSTR(3) Then
                    Impuesto = "#"c
                Else
                    Impuesto = " "c
                End If

                ' A non-numeric discount cell counts as no discount.
                If Not IsNumeric(Dgd(16, x).Value) Then
                    suma = 0
                Else
                    suma = Dgd(16, x).Value
                End If


                NeToo = Dgd(3, x).Value
                tot_w = (NeToo * CDbl(Dgd(0, x).Value))

                nota = Dgd(2, x).Value
                If Fis1 Then nota = Dgd(1, x).Value.ToString + "-" & Dgd(2, x).Value
                ' A row with quantity zero or below prints only as a comment line, not as a sale.
                If CDbl(Dgd(0, x).Value) <= 0 Then
                    enviodo = impr_thfka.SendCmd("@" + Left(nota, Ln_cliFTpre))
                Else

                    ' Separators are stripped after formatting. A quantity of 2.5 formats as
                    ' "00002.500" and is sent as "00002500".
                    Det_Iva = Replace(Replace(Format(NeToo, IdBsFormat), ",", ""), ".", "")
                    Det_Cant = Replace(Replace(Format(CDbl(Dgd(0, x).Value), "00000.000"), ",", ""), ".", "")
                    Dim Envio1 As String = Impuesto + Det_Iva + Det_Cant + Left(ReemP(nota), Ln_cliFTpre)

                    ' If the send returned True, the loop exits after one 60 ms pause. Otherwise
                    ' it pauses 15 times, about 0.9 s, then stores tot_w in TotalWorkBs and
                    ' cancels.
                    Dim contador As Integer = 0
                    enviodo = impr_thfka.SendCmd(Envio1)
                    Do
                        Thread.Sleep(60)
                        contador = contador + 1
                    Loop Until enviodo = True Or contador = 15

                    If contador = 15 And enviodo = False Then
                        TotalWorkBs = tot_w
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False

                    End If

                End If


                If suma > 0 Then
                    ' A discount of 5.5 gives "05,50" (or "05.50") and is sent as 0550. Both
                    ' separators are removed.
                    Dim DT_Desc As String = Format(suma, "00.00")
                    'Descuentos por producto
                    enviodo = impr_thfka.SendCmd("p-" & Replace(Replace(DT_Desc, ",", ""), ".", ""))

                    ' The per-item discount applies to the sale command just sent, and a failed
                    ' send aborts the invoice.
                    Thread.Sleep(50)

                    If Not enviodo Then
                        BIO_CancelTR()
                        Return False
                    End If

                End If


                ' With Fis3, description text past 116 characters continues as a comment line of
                ' up to 116 more characters.
                If Fis3 And nota.Length > Ln_cliFTpre Then enviodo = impr_thfka.SendCmd("@" + Mid(nota, Ln_cliFTpre + 1, Ln_cliFTpre))

                Dim nnn As String = ""

                ' The lot line is printed only when both lot cells are non-empty.
                If Not CStr(Dgd(18, x).Value) = "" And Not CStr(Dgd(19, x).Value) = "" Then nnn = " Lote # " & Dgd(18, x).Value & "-" & Dgd(19, x).Value
                If Val(Dgd(20, x).Value) <> 0 And Val(Dgd(21, x).Value) <> 0 Then
                End If
                If nnn.Length > 3 Then enviodo = impr_thfka.SendCmd("@" + Left(nnn, Ln_cliFTpre))

                If Fis2 And Dgd(7, x).Value <> vbNullString Then enviodo = impr_thfka.SendCmd("@ Garantia: " & Left(CStr(Dgd(7, x).Value), Ln_cliFTpre))

                If Not Trim(Dgd(10, x).Value) = Nothing And PREPARAsERIAL = False Then
                    ' The loop stops before the last piece. "A#B#" prints serials A and B and
                    ' drops the empty trailing piece. Serials are skipped when PREPARAsERIAL is
                    ' set.
                    Dim Jj() As String = Split(Dgd(10, x).Value, "#")
                    Dim y As Integer
                    For y = LBound(Jj) To UBound(Jj) - 1
                        enviodo = impr_thfka.SendCmd("@" + Left("S/N: " & Jj(y), Ln_cliFTpre))

                    Next
                End If

            Next


            ' The "3" command is sent once all rows are done. A failure here aborts before any
            ' totals are changed.
            enviodo = impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            If Not enviodo Then
                BIO_CancelTR()
                Return False
            End If

            'Subtotal

            If Fis5 Then

                ' A barcode is printed only when Fis5 and SIcodigobarra are set and
                ' BIO_CodigoBarra returns a non-empty command.
                If SIcodigobarra Then
                    Dim numco As String
                    numco = BIO_CodigoBarra(PedNum, "y")
                    If numco <> "" Then

                        enviodo = impr_thfka.SendCmd(numco)

                    End If
                End If

            End If

            ' Uses the same format as item discounts. A discount of 10 becomes "10,00" and is sent
            ' as "p-1000".
            If prdes > 0 Then
                ' Descuentos en total que aplicaran a los productos 
                Dim prDes2 As String = Format(prdes, "00.00")

                enviodo = impr_thfka.SendCmd("p-" & Replace(Replace(prDes2, ",", ""), ".", ""))

                Thread.Sleep(50)

                If Not enviodo Then
                    BIO_CancelTR()
                    Return False
                End If

            End If

            If prRec > 0 Then
                Dim prRec2 As String = Format(prRec, "00.00")
                'incluir recargo en total que aplicaran a los productos
                enviodo = impr_thfka.SendCmd("p+" & Replace(Replace(prRec2, ",", ""), ".", ""))

                Thread.Sleep(50)

                If Not enviodo Then
                    BIO_CancelTR()
                    Return False

                End If

            End If

            ' The message is printed only when it has more than 2 characters, numbered by its own
            ' counter from "i01".
            If mensajeNuevo.Length > 2 Then
                linkPrincipal2 = linkPrincipal2 + 1


                enviodo = impr_thfka.SendCmd("i" & Format(linkPrincipal2, "00") & Left(mensajeNuevo, NmzChr))

            End If

            ' A credit sale closes with "109". A cash sale passes the payment arrays to
            ' BIO_MediosdePagos, whose result becomes the final outcome.
            If Cond_pago Then
                enviodo = impr_thfka.SendCmd("109")

                Thread.Sleep(50)

            Else

                enviodo = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)

            End If

            If PFNerror = False And enviodo Then
                Return True
            Else
                ' On failure, the transaction is cancelled here only when the read status reports
                ' True.
                If BIO_GetReadStatus() = True Then BIO_CancelTR()
                Return False
            End If

        Catch ex As Exception

            ' The message box waits for the user before the transaction is cancelled and PFNerror
            ' is set.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")

            BIO_CancelTR()
            PFNerror = True

            Return False

        End Try


    End Function


End Class
