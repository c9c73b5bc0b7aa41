' Reprints a sales document as a non-fiscal copy on a fiscal printer, one text command at a time
' through Impr_thfka.SendCmd. BIO_CopiaFull first clears any open printer transaction with
' BIO_CancelTR, then opens the copy and sends the header, item lines, totals and closing message.
' Each line is fitted to the paper width isizes with Left, Right, Space and StrDup. Item data
' comes from a DataGridView passed in as Object, and the tax-rate labels come from
' Clinicas.DevTaxNameSTR and the Iva1–Iva3 percentages.
Partial Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Returns True only when the copy opens and the final "810" command succeeds. The grid columns
    ''' read are: 0 quantity, 1 code, 2 description, 4 line amount, 5 tax name and 10 serials. itipo
    ''' selects the document type: 0 is an invoice, 1 a credit note and anything else a debit note.
    ''' b1–b3 and i1–i3 are the per-rate bases and taxes, and be is the exempt total.
    ''' </summary>
    Friend Function BIO_CopiaFull(ByVal nrft As Integer, det_Pago As String, ByVal Obji As Object,
                                  ByVal SubTotal As Double, ByVal MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double,
                                  Cond_pago As Boolean,
                                  ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                  ByVal FechaEmite As String, FechaVence As String, vendedor As String,
                                  ByVal cartaAval As String, cartafecha As String,
                                  ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                  Mipago As Double,
                                  ByVal mensajeNuevo As String, PedNum As Integer,
                                  ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double,
                                  ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double,
                                  ByVal isizes As Short, ByVal itipo As Short,
                                  ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        ' Implicit conversion from Object, so Obji must hold a DataGridView, or the loop below
        ' cannot run.
        Dim grilla As DataGridView = Obji
        Dim resp As Boolean
        Dim montoitem As Double
        Dim precioItem As Double
        Dim listen As String

        resp = False
        ' A transaction still open on the printer would reject the new copy, so it is cancelled
        ' before anything is sent.
        If BIO_GetReadStatus() = True Then
            BIO_CancelTR()
        End If


        Try

            ' If the copy cannot be opened, nothing else is sent and the method returns False.
            resp = Impr_thfka.SendCmd("80¡COPIA")

            If Not resp Then
                Return False
            End If

            ' "CLIENTE: " is 9 characters, so the first line carries isizes-9 characters of the
            ' name and stays within the paper width.
            If clinti <> Nothing Then
                resp = Impr_thfka.SendCmd("800" & "CLIENTE: " & Left(clinti, isizes - 9))
            End If
            ' Any remainder goes to a second, uppercased line of at most isizes characters,
            ' starting right after the characters already printed.
            If clinti <> Nothing AndAlso clinti.Length > (isizes - 9) Then
                resp = Impr_thfka.SendCmd("800" & Mid(UCase(clinti), isizes - 9 + 1, isizes))
            End If

            If cii <> Nothing Then
                resp = Impr_thfka.SendCmd("800" & Left(IDpais.ToString() & ": " & cii, isizes))
            End If

            If diri <> Nothing Then
                resp = Impr_thfka.SendCmd("800" & Left(diri, isizes))
            End If
            If diri <> Nothing AndAlso diri.Length > isizes Then
                resp = Impr_thfka.SendCmd("800" & Mid(diri, isizes + 1, isizes))
            End If
            If tili <> Nothing Then
                resp = Impr_thfka.SendCmd("800" & Left("Tlf: " & tili, isizes))
            End If

            Dim maxvend As String = ""
            ' The order part is capped at 19 characters plus two spaces, which is 21. The vendor
            ' part is capped at isizes-21, so with isizes 40 the line is at most 21+19=40
            ' characters.
            maxvend = Left("Pedido: " & PedNum, 19) & "  "
            ' Vendor names of two characters or fewer are left off, and only the order number is
            ' printed.
            If vendedor.Length > 2 Then
                maxvend &= Left("Vend: " & vendedor, isizes - 21)
            End If
            resp = Impr_thfka.SendCmd("800" & maxvend)

            ' On narrow paper the guarantee-letter and patient block goes in the header. On widths
            ' above 77 it is printed after the items instead.
            If isizes < 77 Then
                If cartaAval <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Carta Aval #: " & cartaAval.ToUpper() & " De Fecha: " & cartafecha, isizes))

                End If
                If cpaciente <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Paciente: " & cpaciente, isizes))

                End If
                If ciipaciente <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left(IDpais.ToString() & ": " & ciipaciente & " Historia: " & chistoria, isizes))

                End If
                If cintervencion <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Intervencion: " & cintervencion, isizes))

                End If

            End If
            ' The credit line shows the due date; a cash sale gets a fixed label.
            If Cond_pago = True Then
                resp = Impr_thfka.SendCmd("800" & Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                resp = Impr_thfka.SendCmd("800" & "VENTA DE CONTADO")
            End If

            If itipo = 0 Then
                ' "FACTURA: " plus 8 digits is 17 characters, so padding with isizes-17 spaces
                ' right-aligns the number. For example, isizes 40 with nrft 123 gives 9+23
                ' spaces+"00000123".
                resp = Impr_thfka.SendCmd("800" & "FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"))
                resp = Impr_thfka.SendCmd("800" & "FECHA: " & FechaEmite)
            ElseIf itipo = 1 Then
                ' The 16-character label plus 8 digits makes 24, hence isizes-24 spaces to
                ' right-align the number.
                resp = Impr_thfka.SendCmd("800" & "NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000")) 'NOTA DE CREDITO
                resp = Impr_thfka.SendCmd("800" & "FECHA: " & FechaEmite)
                ' Wide paper fits the affected-invoice data on one truncated line. Narrower paper
                ' splits it over three lines.
                If isizes > 77 Then
                    resp = Impr_thfka.SendCmd("800" & Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    resp = Impr_thfka.SendCmd("800" & Left("FACTURA AFECTADA: " & nota1, isizes))
                    resp = Impr_thfka.SendCmd("800" & Left("DE FECHA: " & nota2, isizes))
                    resp = Impr_thfka.SendCmd("800" & Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            Else
                resp = Impr_thfka.SendCmd("800" & "NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000")) 'NOTA DE DEBITO
                resp = Impr_thfka.SendCmd("800" & "FECHA: " & FechaEmite)
                If isizes > 77 Then
                    resp = Impr_thfka.SendCmd("800" & Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    resp = Impr_thfka.SendCmd("800" & Left("FACTURA AFECTADA: " & nota1, isizes))
                    resp = Impr_thfka.SendCmd("800" & Left("DE FECHA: " & nota2, isizes))
                    resp = Impr_thfka.SendCmd("800" & Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If

            End If

            ' Dashed rule of exactly isizes characters separating the header from the items.
            resp = Impr_thfka.SendCmd("800" & StrDup(isizes, "-"))
            For i As Integer = 0 To grilla.Rows.Count - 1
                Dim TasaMsj As String
                ' The row's tax name is matched against the four configured names. Index 0 and any
                ' unmatched name are printed as exempt "(E)", and the others as their percentage.
                If grilla.Rows(i).Cells(5).Value = Clinicas.DevTaxNameSTR(0) Then
                    TasaMsj = "(E)"
                ElseIf grilla.Rows(i).Cells(5).Value = Clinicas.DevTaxNameSTR(1) Then
                    TasaMsj = Iva1 & "%"
                ElseIf grilla.Rows(i).Cells(5).Value = Clinicas.DevTaxNameSTR(2) Then
                    TasaMsj = Iva2 & "%"
                ElseIf grilla.Rows(i).Cells(5).Value = Clinicas.DevTaxNameSTR(3) Then
                    TasaMsj = Iva3 & "%"
                Else
                    TasaMsj = "(E)"
                End If


                ' Unit price is the line amount divided by quantity, and montoitem multiplies it
                ' back. For example, 30.00 over 3 gives a price of 10.00 and an amount of 30.00.
                precioItem = CDbl(grilla.Rows(i).Cells(4).Value) / CDbl(grilla.Rows(i).Cells(0).Value)
                montoitem = (precioItem * CDbl(grilla.Rows(i).Cells(0).Value))
                listen = grilla.Rows(i).Cells(2).Value
                ' When Fis1 is set, the description is prefixed with the item code and a dash.
                If Fis1 = True Then
                    listen = (grilla.Rows(i).Cells(1).Value.ToString & "-") & grilla.Rows(i).Cells(2).Value

                End If
                ' Only two markers reach the printed line: "(E)" for exempt rows and "(G)" for
                ' every taxed rate.
                Dim valorIVA As String = "(G)"
                If TasaMsj = "(E)" Then
                    valorIVA = "(E)"
                End If
                ' Rows with zero or negative quantity print only their description, with no price
                ' or amount.
                If CDbl(grilla.Rows(i).Cells(0).Value) <= 0 Then
                    resp = Impr_thfka.SendCmd("800" & Left(listen, isizes))
                Else
                    ' Wide layout: 9-character quantity, description padded to isizes-44, marker,
                    ' then 14-character price and amount. The widths 9+1+1+3+1+14+1+14 add up to
                    ' 44, so the line is exactly isizes long.
                    If isizes > 77 Then
                        resp = Impr_thfka.SendCmd("800" &
                                              Right(Space(9) & My_Formati(CDbl(grilla.Rows(i).Cells(0).Value), 3, 0), 9) & " " &
                                              Left(listen.ToUpper() & Space(isizes - 44), isizes - 44) & " " &
                                              valorIVA & " " & Right(Space(14) & Format(precioItem, "#,##0.00"), 14) & " " & Right(Space(14) & Format(montoitem, "#,##0.00"), 14))
                    ElseIf CDbl(grilla.Rows(i).Cells(0).Value) = 1 Then
                        ' Single-unit rows use one line: description to isizes-22, a space, the
                        ' marker, a space, and a 17-character amount with currency symbol. That
                        ' adds up to isizes.
                        resp = Impr_thfka.SendCmd("800" & Left(listen & Space(isizes), isizes - 22) & " " & valorIVA & " " & Right(Space(17) & Mone.ToString() & Format(CDbl(grilla.Rows(i).Cells(4).Value), "#,##0.00"), 17))
                    Else
                        ' Multi-unit rows on narrow paper use two lines: "qty x price", then the
                        ' description cut to isizes-4 so the space and the 3-character marker
                        ' still fit.
                        resp = Impr_thfka.SendCmd("800" & My_Formati(CDbl(grilla.Rows(i).Cells(0).Value), 3, 0) & " x " & Mone.ToString() & Format(precioItem, "#,##0.00"))
                        resp = Impr_thfka.SendCmd("800" & Left(listen, isizes - 4) & " " & valorIVA)
                    End If
                End If

                ' Serials are stored in one cell separated by "#", and each is printed on its own
                ' "S/N:" line. For example, "A1#B2" gives two lines. They are skipped when
                ' PREPARAsERIAL is set.
                If Trim(grilla.Rows(i).Cells(10).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim serial_ As String() = Split(grilla.Rows(i).Cells(10).Value, "#")
                    Dim ii As Integer
                    For ii = LBound(serial_) To UBound(serial_)
                        resp = Impr_thfka.SendCmd("800" & Left("S/N: " & serial_(ii), isizes))
                    Next
                End If

            Next

            ' Wide-paper position of the guarantee-letter and patient block, after the items and
            ' before the totals.
            If isizes > 77 Then
                If cartaAval <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Carta Aval #: " & cartaAval.ToUpper() & " De Fecha: " & cartafecha, isizes))
                End If
                If cpaciente <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Paciente: " & cpaciente, isizes))

                End If
                If ciipaciente <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left(IDpais.ToString() & ": " & ciipaciente & " Historia: " & chistoria, isizes))

                End If
                If cintervencion <> Nothing Then
                    resp = Impr_thfka.SendCmd("800" & Left("Intervencion: " & cintervencion, isizes))

                End If

            End If

            resp = Impr_thfka.SendCmd("800" & StrDup(isizes, "-"))
            ' Total lines share one shape: a label padded to isizes-18, a space, and a
            ' right-aligned 17-character amount, adding up to isizes.
            resp = Impr_thfka.SendCmd("800" & Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(SubTotal, "#,##0.00"), 17))
            resp = Impr_thfka.SendCmd("800" & StrDup(isizes, "-"))

            If prdes > 0 Then
                ' The percentage is printed with two integer digits and two decimals, so 5 becomes
                ' "05.00".
                Dim prdes_ As String = Format(prdes, "00.00")
                resp = Impr_thfka.SendCmd("800" & Left("DESCUENTO " & prdes_ & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(Tot_Desc, "#,##0.00"), 17))
            End If

            If prRec > 0 Then
                Dim prdes_ As String = Format(prRec, "00.00")
                resp = Impr_thfka.SendCmd("800" & Left("RECARGO " & prdes_ & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(Tot_Recargo, "#,##0.00"), 17))
            End If

            ' Exempt, base and tax lines appear only for amounts above zero, so unused rates print
            ' nothing.
            If be > 0 Then
                resp = Impr_thfka.SendCmd("800" & Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(be, "#,##0.00"), 17))
            End If


            ' Each active rate gets a base line followed by its tax line, labelled with that
            ' rate's percentage.
            If b1 > 0 Then
                resp = Impr_thfka.SendCmd("800" & Left("BI G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(b1, "#,##0.00"), 17))
                resp = Impr_thfka.SendCmd("800" & Left("IVA G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(i1, "#,##0.00"), 17))
            End If
            If b2 > 0 Then
                resp = Impr_thfka.SendCmd("800" & Left("BI G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(b2, "#,##0.00"), 17))
                resp = Impr_thfka.SendCmd("800" & Left("IVA G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                resp = Impr_thfka.SendCmd("800" & Left("BI G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(b3, "#,##0.00"), 17))
                resp = Impr_thfka.SendCmd("800" & Left("IVA G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(i3, "#,##0.00"), 17))
            End If


            resp = Impr_thfka.SendCmd("800" & StrDup(isizes, "-"))
            Dim texto As String
            ' The grand-total line uses a different command prefix for widths up to 78 than the
            ' "800" used elsewhere.
            texto = "80*"
            If isizes > 78 Then
                texto = "800"
            End If
            resp = Impr_thfka.SendCmd(texto & Left("TOTAL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString() & Format(MontoApagar, "#,##0.00"), 17))
            resp = Impr_thfka.SendCmd("800" & StrDup(isizes, "-"))

            ' A credit sale repeats the credit label; otherwise the caller's payment detail is
            ' printed in upper case.
            If Cond_pago = True Then
                resp = Impr_thfka.SendCmd("800" & ("VENTA CREDITO"))
            Else
                resp = Impr_thfka.SendCmd("800" & det_Pago.ToUpper)
            End If

            resp = Impr_thfka.SendCmd("800" & (mensajeNuevo))

            ' Closing command for the copy. Each SendCmd overwrites resp, so only this result
            ' decides the return value.
            resp = Impr_thfka.SendCmd("810   ")

            ' On a failed close, the printer status is read again before returning False.
            If Not resp Then

                BIO_GetReadStatus()

                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception shows an error box and cancels the printer transaction, so no copy is
            ' left open.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try

    End Function



End Class
