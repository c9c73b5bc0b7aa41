' Prints fiscal documents on a printer driven by text commands sent through Impr_thfka.SendCmd:
' TAS_Legal prints an invoice and TAS_LegNotaCr prints a credit note. Both follow the same order.
' They open and check the ports, send the customer header lines, and send one item or comment line
' per DataGridView row. Then come the command "3", an optional barcode, discount and surcharge,
' and numbered footer lines, and they close with "109" on credit or with the payment breakdown.
' The shared flag ModMain.PFNerror gates each stage and decides the result. Any failure that
' returns early calls BIO_CancelTR to abort the open document.
Imports System.IO.Ports
Imports System.Threading
Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Returns True only when every checked command and the closing payment succeed and
    ''' ModMain.PFNerror stays False. On any checked failure it cancels the document and returns
    ''' False. Several parameters, such as Tot_Desc, FechaEmite and nota1, are not read here.
    ''' </summary>
    Friend Function TAS_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, _
                            ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, _
                            ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, _
                            ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, _
                            ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, _
                            ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String) As Object

        Dim Tx As Short = Nothing, Df As Double, vfjj1 As Short = Nothing, Smontopag1 As Single, Swmontoiva As Double, Swdesc As String, Swrecar As String
        Dim swa As Boolean, tvt As Single, tjg As Single, Swtivat As Char, Swwiva As Char, SIcpydesc As String, mdz As Short = Nothing, ivaprd As Double = 0, Descuentos As Single = 0, montpro As Single
        Dim swcadena As String, ii As Integer, noexentos As Boolean, swtexto3 As String, swe As Integer, Pipos1 As Integer, swa12 As Integer, swdesc2 As String, swmierror As Boolean = False, swmierror2 As Integer
        Dim PorcAp As Double, Swiva As String
        ' Obji must hold a DataGridView. This conversion runs before the Try, so any other type
        ' raises its exception to the caller instead of reaching the message box below.
        Dim Obilig As DataGridView = Obji, imporcentaje1 As Double, ValorFactura As Double
        Dim oRetorno As Boolean
        Dim swtasa22 As Double = 1, swtasa3 As Double = 1, swexen As Double = 0, swgravIva As Double = 0

        Dim swiva3 As Double = 0, descuentoAPLICARSTR As String = 0, desxxx As Double = 0, monto0 As Double = 0, pat As Integer = 0, iTotalProd As Integer = 0
        Dim igravaIva As Double = 0, igravaIvaSimb As String = "I", descuentoSWADD As String = "31", recargoSWADD As String = "21", oTasaCamb As Double = 1
        Dim FacturadoPorSICM As Boolean = False, NroFiscalSICM As Integer = 0
        Dim NumeroMitad As Double = 0, Residuo As Double = 0
        Dim simboloG As String
        Dim NumeroEntro As Integer = 0
        Dim swnota As Integer, ImpNot2 As Integer


        ' Caps the text on item and "@" comment lines at 127 characters.
        Dim imp_long As Integer = 127
        ' Placed after "G" in every item command, giving "GF+…"; the credit note uses "C+" in the
        ' same place.
        Dim simconsuminur As String = "F+"
        ' BIO_Iniciopts must run before the status check. If the check reports True, the ports are
        ' forced open again after 100 ms, and PFNerror ends False only if the second check is
        ' False. If the first check is False, PFNerror is left as an earlier call set it, so a
        ' stale True still stops the print below.
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            ModMain.PFNerror = True
            Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                ModMain.PFNerror = True
            Else
                ModMain.PFNerror = False
            End If
        End If

        If ModMain.PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        ' Runs once, followed by a 20 ms pause, before the first header command is sent.
        BIO_Checkflagf21()
        Thread.Sleep(20)

        Try
            ' Width of each header line. Names and addresses are cut or split at 39 characters.
            Dim ImpCliDir As Integer = 39
            ' Because And evaluates both sides and a string equals Nothing when it is empty, a
            ' missing name or id skips the whole name, address and phone block. The patient and
            ' letter lines below are still sent.
            If clinti <> Nothing And cii <> Nothing Then 'Enviando Nombre y Ruc  
                ' Only the name and id sends are checked; a failure on either cancels the invoice
                ' at once.
                swa = Impr_thfka.SendCmd("iS " & Microsoft.VisualBasic.Left(clinti, ImpCliDir))
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
                swa = Impr_thfka.SendCmd("iR " & Microsoft.VisualBasic.Left(cii, 30))  'Coloco el cii de bio
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If

                ' Names longer than 39 characters send characters 40 to 78 as header line i00,
                ' ahead of the numbered lines.
                If clinti.Length > ImpCliDir Then   'Enviando el Nombre
                    swa = Impr_thfka.SendCmd("i00" & Mid(UCase(clinti), ImpCliDir + 1, ImpCliDir))
                End If

                ' Tx starts at 0 and numbers the lines i01, i02 and so on. Example: a 50-character
                ' address plus a phone gives i01 with characters 1–39, i02 with characters 40–50,
                ' and i03 with "Tlf: …".
                If diri <> Nothing Then  'Enviando Dirección 1
                    Tx = Tx + 1
                    swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left(diri, ImpCliDir))
                    If diri.Length > ImpCliDir Then     'Enviando Dirección 2
                        Tx = Tx + 1
                        swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Mid(diri, ImpCliDir + 1, ImpCliDir))
                    End If
                End If
                If tili <> Nothing Then   'Tlf
                    Tx = Tx + 1
                    swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, ImpCliDir))
                End If


            End If
            If cpaciente <> Nothing Then
                Tx = Tx + 1
                ' The patient line joins the name, ModMain.IDpais and the patient id, then cuts
                ' the result to 39 characters.
                swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Paciente: " & cpaciente & " " & ModMain.IDpais.ToString & " " & ciipaciente, ImpCliDir))
            End If

            ' The intervention and history line depends on the patient id, not on cintervencion,
            ' so it can print with empty values.
            If ciipaciente <> Nothing Then
                Tx = Tx + 1
                swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, ImpCliDir))

            End If
            If cartaAval <> Nothing Then
                Tx = Tx + 1
                swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, ImpCliDir))

            End If

            ' The numbered header sends are not checked one by one; only the shared flag is tested
            ' before the items start.
            If ModMain.PFNerror = True Then
                Call BIO_CancelTR()
                Return False
            End If


            ' Reads these columns of each row: 0 quantity, 1 prefix text for Fis1, 2 description,
            ' 3 unit price, 5 tax name, 7 warranty, 10 serials, 16 adjustment amount, 18 and 19
            ' lot.
            For Ti As Integer = 0 To Obilig.Rows.Count - 1

                ' Maps the row's tax name to the digit 0–3 by its position in DevTaxNameSTR; a
                ' name that matches none falls back to "0".
                If Obilig.Item(5, Ti).Value = DevTaxNameSTR(0) Then
                    Swwiva = "0"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(1) Then
                    Swwiva = "1"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(2) Then
                    Swwiva = "2"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(3) Then
                    Swwiva = "3"c
                Else 'No definida la impresora
                    Swwiva = "0"c
                End If


                ' Reset on each row so that a non-numeric column 16 sends no "GP-*" line for that
                ' row.
                Swmontoiva = 0
                If IsNumeric(Obilig.Item(16, Ti).Value) Then
                    Swmontoiva = Obilig.Item(16, Ti).Value
                End If
                imporcentaje1 = CDbl(Obilig.Item(3, Ti).Value)
                ' Price times quantity, for example 12.5 × 2 = 25. It is used only to leave
                ' TotalWorkBs set when the row fails.
                ValorFactura = imporcentaje1 * CDbl(Obilig.Item(0, Ti).Value)
                Swdesc = Obilig.Item(2, Ti).Value
                If ModMain.Fis1 = True Then Swdesc = "|" & Obilig.Item(1, Ti).Value.ToString & "|" & Obilig.Item(2, Ti).Value
                Swdesc = Swdesc
                ' A quantity of zero or less turns the row into a plain "@" text line with no
                ' sale.
                If CDbl(Obilig.Item(0, Ti).Value) <= 0 Then
                    swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(Swdesc, imp_long))
                Else
                    Dim Precio2 As String = Format(imporcentaje1, "0.00")
                    Dim Cantidad2 As String = Format(CDbl(Obilig.Item(0, Ti).Value), "0.000")
                    ' Example: tax digit 1, price 12.5, quantity 2 and text "ABC" give
                    ' "GF+112.50||2.000||ABC", with ReemP applied to the text and the text cut to
                    ' 127 characters.
                    Dim Cadenaimpresion As String = "G" & simconsuminur & Swwiva & Precio2 & "||" & Cantidad2 & "||" & Microsoft.VisualBasic.Left(ModMain.ReemP(Swdesc), imp_long)
                    Dim iintento As Integer = 0
                    swa = Impr_thfka.SendCmd(Cadenaimpresion)
                    ' After a successful send the loop exits after one 60 ms pause. After a failed
                    ' one it pauses 15 times, 900 ms in all, and then the invoice is cancelled.
                    Do
                        Thread.Sleep(60)
                        iintento += 1
                    Loop Until swa = True Or iintento = 15
                    If iintento = 15 And swa = False Then
                        TotalWorkBs = ValorFactura
                        Call BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                ' A positive column 16 value goes right after its item as "GP-*" plus the amount,
                ' for example 5 → "GP-*5.00". A failed send cancels the invoice.
                If Swmontoiva > 0 Then
                    Swiva = Format(Swmontoiva, "0.00")

                    swa = Impr_thfka.SendCmd("GP-*" & Swiva)
                    Thread.Sleep(50)
                    If swa = False Then
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                ' With Fis3, descriptions over 127 characters print characters 128–254 as an extra
                ' comment line.
                If ModMain.Fis3 = True And swdesc.Length > imp_long Then
                    swa = Impr_thfka.SendCmd("@" & Mid(swdesc, imp_long + 1, imp_long))
                End If

                ' CStr turns an empty cell into "", so the lot line needs both column 18 and
                ' column 19 filled.
                If CStr(Obilig.Item(18, Ti).Value) <> "" And CStr(Obilig.Item(19, Ti).Value) <> "" Then
                    Dim lotes As String = "Lote # " & Obilig.Item(18, Ti).Value & "-" & Obilig.Item(19, Ti).Value
                    swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(lotes, imp_long))
                End If

                If ModMain.Fis2 = True And Obilig.Item(7, Ti).Value <> Nothing Then
                    swa = Impr_thfka.SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(Obilig.Item(7, Ti).Value, imp_long))
                End If


                ' Serials are split on "#", and the last piece is skipped, so the text is expected
                ' to end with "#". Example: "A1#B2#" prints "S/N: A1" and "S/N: B2". Nothing
                ' prints when PREPARAsERIAL is True.
                If Trim(Obilig.Item(10, Ti).Value) <> Nothing And ModMain.PREPARAsERIAL = False Then
                    Dim Ipin As String = Obilig.Item(10, Ti).Value

                    Dim tusumas() As String
                    tusumas = Split(Ipin, "#")
                    For jl As Integer = LBound(tusumas) To UBound(tusumas) - 1
                        swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & tusumas(jl), imp_long))
                        Thread.Sleep(20)
                    Next jl
                End If

            Next Ti


            ' Sent once after all rows. A failure cancels the invoice before any totals are
            ' adjusted.
            swa = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            If swa = False Then
                Call BIO_CancelTR()
                Return False
            End If
            If fis5 = True Then
                If ModMain.SIcodigobarra = True Then
                    ' An empty string from BIO_CodigoBarra means no barcode command is sent.
                    Dim codigoB As String = BIO_CodigoBarra(PedNum, "y")
                    If codigoB <> "" Then swa = Impr_thfka.SendCmd(codigoB)
                End If
            End If


            ' The discount is sent as is with two decimals, for example 10 → "GP-*10.00"; the
            ' surcharge below uses "GP+*" the same way.
            If prdes > 0 Then
                Dim Descuento As String = Format(prdes, "0.00")
                swa = Impr_thfka.SendCmd("GP-*" & Descuento)
                Thread.Sleep(50)
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then  'Recargo
                Dim Recargos As String = Format(prRec, "0.00")
                swa = Impr_thfka.SendCmd("GP+*" & Recargos)
                Thread.Sleep(50)
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If
            ' Footer lines use their own counter, vfjj1, so they are numbered again from i01,
            ' separate from the header's Tx. Example: order 57 on credit gives "i01Ped: 57
            ' CREDITO, Vence: …", cut to 39 characters.
            Dim TCnd_pago As String = "CONTADO"
            If Cond_pago = True Then  ' Si es Credito
                TCnd_pago = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, 39)
            End If
            Dim vencimiento As String = ""
            vencimiento = "Ped: " & PedNum & " " & TCnd_pago & " "
            ' The vendor name, and the message below, are added only when longer than 2
            ' characters.
            If vendedor.Length > 2 Then vencimiento = vencimiento & "Ven: " & vendedor
            vfjj1 = vfjj1 + 1
            swa = Impr_thfka.SendCmd("i" & Format(vfjj1, "00") & Microsoft.VisualBasic.Left(vencimiento, ImpCliDir))
            If mensajeNuevo.Length > 2 Then
                vfjj1 = vfjj1 + 1
                swa = Impr_thfka.SendCmd("i" & Format(vfjj1, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, ImpCliDir))
            End If

            ' With Fis8, one more footer line carries the exchange-rate text that
            ' ModMain.ColetillaTasaCambioFiscal builds for MontoApagar.
            If ModMain.Fis8 = True Then
                vfjj1 = vfjj1 + 1
                swa = Impr_thfka.SendCmd("i" & Format(vfjj1, "00") & Microsoft.VisualBasic.Left(ModMain.ColetillaTasaCambioFiscal(MontoApagar, 0), ImpCliDir))
            End If

            ' Credit sales close with "109" and no payment detail. Cash sales pass the payment
            ' arrays to BIO_MediosdePagos, which closes the document. Both wait 200 ms.
            If Cond_pago = True Then
                swa = Impr_thfka.SendCmd("109")
                Thread.Sleep(200)
            Else
                swa = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(200)
            End If
            ' Records a failed close in the shared flag, which the caller can also read.
            If swa = False Then ModMain.PFNerror = True

            ' The result comes from ModMain.PFNerror, which a failed payment or close command
            ' sets.
            If ModMain.PFNerror = False Then
                Return True
            Else
                ' The cancel is sent only when the read status reports True at this point.
                If BIO_GetReadStatus() = True Then
                    Call BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception inside the Try shows this message, cancels the document and sets the
            ' shared flag before returning False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            ModMain.PFNerror = True
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Prints a credit note in the same order as TAS_Legal, with these differences: items use "C+",
    ''' the name and id are always sent, and header line i01 names the affected invoice. There are
    ''' no patient, letter-of-guarantee or exchange-rate lines.
    ''' </summary>
    Friend Function TAS_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, _
                           ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, _
                           ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, _
                           ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, _
                           ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, _
                           ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String) As Boolean

        Dim Tx As Short = Nothing, Df As Double, vfjj1 As Short = Nothing, Smontopag1 As Single, Swmontoiva As Double
        Dim swa As Boolean, Swdesc As String, Swwiva As Char

        Dim tvt As Single, tjg As Single, Swtivat As Char, SIcpydesc As String, mdz As Short = Nothing, ivaprd As Double = 0, Descuentos As Single = 0, montpro As Single
        Dim swcadena As String, ii As Integer, noexentos As Boolean, swtexto3 As String, swe As Integer, Pipos1 As Integer, swa12 As Integer, swdesc2 As String, swmierror As Boolean = False, swmierror2 As Integer
        Dim PorcAp As Double, Swiva As String
        Dim Obilig As DataGridView = Obji, imporcentaje1 As Double, ValorFactura As Double
        Dim oRetorno As Boolean
        Dim swtasa22 As Double = 1, swtasa3 As Double = 1, swexen As Double = 0, swgravIva As Double = 0

        Dim swiva3 As Double = 0, descuentoAPLICARSTR As String = 0, desxxx As Double = 0, monto0 As Double = 0, pat As Integer = 0, iTotalProd As Integer = 0
        Dim igravaIva As Double = 0, igravaIvaSimb As String = "I", descuentoSWADD As String = "31", recargoSWADD As String = "21", oTasaCamb As Double = 1
        Dim FacturadoPorSICM As Boolean = False, NroFiscalSICM As Integer = 0
        Dim NumeroMitad As Double = 0, Residuo As Double = 0
        Dim simboloG As String
        Dim NumeroEntro As Integer = 0
        Dim swnota As Integer, ImpNot2 As Integer


        Dim imp_long As Integer = 127
        ' Item commands here start with "GC+".
        Dim simconsuminur As String = "C+"
        BIO_Iniciopts()
        If BIO_GetReadStatus() = True Then
            ModMain.PFNerror = True
            Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() = True Then
                ModMain.PFNerror = True
            Else
                ModMain.PFNerror = False
            End If
        End If

        If ModMain.PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()
        Thread.Sleep(20)

        Try
            Dim ImpCliDir As Integer = 39

            ' Or makes either missing value trigger the fill-in. Each blank one is then replaced
            ' on its own, so a present value is kept.
            If clinti = Nothing Or cii = Nothing Then     'Enviando Nombre y Ruc
                If clinti = "" Then
                    clinti = "No Aplica"
                End If

                If cii = "" Then
                    cii = "No Aplica"
                End If

            End If

            ' Name and id are always sent, an empty one as "No Aplica". A failure on either cancels the
            ' credit note.
            swa = Impr_thfka.SendCmd("iS" & Microsoft.VisualBasic.Left(clinti, ImpCliDir))
            If swa = False Then
                Call BIO_CancelTR()
                Return False
            End If
            ' The id is cut to 30 characters. Unlike TAS_Legal, no space follows the iS and iR
            ' codes.
            swa = Impr_thfka.SendCmd("iR" & Microsoft.VisualBasic.Left(cii, 30))  'Coloco el cii de bio
            If swa = False Then
                Call BIO_CancelTR()
                Return False
            End If



            ' Always the first numbered line: it joins nota1, nota2 and Serialprt1, cut to 39
            ' characters. The address and phone follow as i02 onward.
            Tx = Tx + 1
            swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Fact. Afc: " & nota1 & " del " & nota2 & " Serial : " & Serialprt1, ImpCliDir))

            If diri <> Nothing Then  'Enviando Dirección 1
                Tx = Tx + 1
                swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left(diri, ImpCliDir))
                If diri.Length > ImpCliDir Then     'Enviando Dirección 2
                    Tx = Tx + 1
                    swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Mid(diri, ImpCliDir + 1, ImpCliDir))
                End If
            End If
            If tili <> Nothing Then   'Tlf
                Tx = Tx + 1
                swa = Impr_thfka.SendCmd("i" & Format(Tx, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, ImpCliDir))
            End If


            If ModMain.PFNerror = True Then
                Call BIO_CancelTR()
                Return False
            End If

            ' Each row is handled exactly as in TAS_Legal, with the same columns, tax digits,
            ' retry wait and extra comment lines.
            For Ti As Integer = 0 To Obilig.Rows.Count - 1

                If Obilig.Item(5, Ti).Value = DevTaxNameSTR(0) Then
                    Swwiva = "0"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(1) Then
                    Swwiva = "1"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(2) Then
                    Swwiva = "2"c
                ElseIf Obilig.Item(5, Ti).Value = DevTaxNameSTR(3) Then
                    Swwiva = "3"c
                Else 'No definida la impresora
                    Swwiva = "0"c
                End If


                Swmontoiva = 0
                If IsNumeric(Obilig.Item(16, Ti).Value) Then
                    Swmontoiva = Obilig.Item(16, Ti).Value
                End If
                imporcentaje1 = CDbl(Obilig.Item(3, Ti).Value)
                ValorFactura = imporcentaje1 * CDbl(Obilig.Item(0, Ti).Value)
                Swdesc = Obilig.Item(2, Ti).Value
                If ModMain.Fis1 = True Then Swdesc = "|" & Obilig.Item(1, Ti).Value.ToString & "|" & Obilig.Item(2, Ti).Value
                Swdesc = Swdesc
                If CDbl(Obilig.Item(0, Ti).Value) <= 0 Then
                    swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(Swdesc, imp_long))
                Else
                    Dim Precio2 As String = Format(imporcentaje1, "0.00")
                    Dim Cantidad2 As String = Format(CDbl(Obilig.Item(0, Ti).Value), "0.000")
                    ' Example: tax digit 0, price 8, quantity 1 and text "XY" give
                    ' "GC+08.00||1.000||XY".
                    Dim Cadenaimpresion As String = "G" & simconsuminur & Swwiva & Precio2 & "||" & Cantidad2 & "||" & Microsoft.VisualBasic.Left(ModMain.ReemP(Swdesc), imp_long)
                    Dim iintento As Integer = 0
                    swa = Impr_thfka.SendCmd(Cadenaimpresion)
                    Do
                        Thread.Sleep(60)
                        iintento += 1
                    Loop Until swa = True Or iintento = 15
                    If iintento = 15 And swa = False Then
                        TotalWorkBs = ValorFactura
                        Call BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                If Swmontoiva > 0 Then
                    Swiva = Format(Swmontoiva, "0.00")

                    swa = Impr_thfka.SendCmd("GP-*" & Swiva)
                    Thread.Sleep(50)
                    If swa = False Then
                        Call BIO_CancelTR()
                        Return False
                    End If
                End If

                If ModMain.Fis3 = True And swdesc.Length > imp_long Then
                    swa = Impr_thfka.SendCmd("@" & Mid(swdesc, imp_long + 1, imp_long))
                End If

                If CStr(Obilig.Item(18, Ti).Value) <> "" And CStr(Obilig.Item(19, Ti).Value) <> "" Then
                    Dim lotes As String = "Lote # " & Obilig.Item(18, Ti).Value & "-" & Obilig.Item(19, Ti).Value
                    swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(lotes, imp_long))
                End If

                If ModMain.Fis2 = True And Obilig.Item(7, Ti).Value <> Nothing Then
                    swa = Impr_thfka.SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(Obilig.Item(7, Ti).Value, imp_long))
                End If


                If Trim(Obilig.Item(10, Ti).Value) <> Nothing And ModMain.PREPARAsERIAL = False Then
                    Dim Ipin As String = Obilig.Item(10, Ti).Value

                    Dim tusumas() As String
                    tusumas = Split(Ipin, "#")
                    For jl As Integer = LBound(tusumas) To UBound(tusumas) - 1
                        swa = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & tusumas(jl), imp_long))
                        Thread.Sleep(20)
                    Next jl
                End If

            Next Ti


            ' As in the invoice, a failed "3" cancels the credit note before any discount or
            ' surcharge is sent.
            swa = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            If swa = False Then
                Call BIO_CancelTR()
                Return False
            End If
            If ModMain.fis5 = True Then
                If ModMain.SIcodigobarra = True Then
                    Dim codigoB As String = BIO_CodigoBarra(PedNum, "y")
                    If codigoB <> "" Then swa = Impr_thfka.SendCmd(codigoB)
                End If
            End If

            If prdes > 0 Then
                Dim Descuento As String = Format(prdes, "0.00")
                swa = Impr_thfka.SendCmd("GP-*" & Descuento)
                Thread.Sleep(50)
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then  'Recargo
                Dim Recargos As String = Format(prRec, "0.00")
                swa = Impr_thfka.SendCmd("GP+*" & Recargos)
                Thread.Sleep(50)
                If swa = False Then
                    Call BIO_CancelTR()
                    Return False
                End If
            End If
            Dim TCnd_pago As String = "CONTADO"
            If Cond_pago = True Then  ' Si es Credito
                TCnd_pago = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, 39)
            End If
            Dim vencimiento As String = ""
            vencimiento = "Ped: " & PedNum & " " & TCnd_pago & " "
            If vendedor.Length > 2 Then vencimiento = vencimiento & "Ven: " & vendedor
            vfjj1 = vfjj1 + 1
            ' Footer numbering restarts at i01 on its own counter. Only the order line and an
            ' optional message follow here.
            swa = Impr_thfka.SendCmd("i" & Format(vfjj1, "00") & Microsoft.VisualBasic.Left(vencimiento, ImpCliDir))
            If mensajeNuevo.Length > 2 Then
                vfjj1 = vfjj1 + 1
                swa = Impr_thfka.SendCmd("i" & Format(vfjj1, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, ImpCliDir))
            End If

            ' The credit note closes the same way as the invoice: "109" on credit, or the payment
            ' breakdown from BIO_MediosdePagos.
            If Cond_pago = True Then
                swa = Impr_thfka.SendCmd("109")
                Thread.Sleep(200)
            Else
                swa = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(200)
            End If
            If swa = False Then ModMain.PFNerror = True

            ' As in TAS_Legal, the shared flag alone decides success after closing.
            If ModMain.PFNerror = False Then
                Return True
            Else
                If BIO_GetReadStatus() = True Then
                    Call BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception inside the Try cancels the credit note and sets the shared flag, so
            ' callers see the same failure state as on an early return.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            ModMain.PFNerror = True
            Return False
        End Try


    End Function
End Class
