' Prints a credit note (nota de crédito) on a fiscal printer from the rows of a DataGridView and
' reports success as a Boolean. RIGLegalNotaCr checks the printer, opens the note against a
' referenced document, and prints one item per row. It then applies a global discount per tax
' group, adds IGTF, closes the subtotal, prints footer lines and closes the document. The shared
' PFNerror flag carries failure between these steps, and every failed step calls
' RIGCancelDocFiscal before returning False. Afterwards NCreditoGeneral must hold the printed note
' number, or the user is asked to enter one.
Partial Public Class FiscalPrinters_TorroBex

    Friend Function RIGLegalNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, nota2 As String, serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        Dim Obje As DataGridView = CType(Obji, DataGridView)
        Dim MontoNeto As Double
        Dim confno As String
        Dim lamensj As String, Tdoc As String, Largo As Integer = 50

        SerialesAdd.Length = 0

        PFNerror = False
        ' Exit Function here returns the Boolean default, False, without cancelling anything,
        ' because no document has been opened yet.
        If Not RIGCheckPrinter() Then Exit Function

        PFNerror = False

        ' Rebuilds the reference date from characters 1-2, 4-5 and the last two characters, so a
        ' ten-character "AA-BB-CCDD" becomes "AA/BB/DD".
        nota2 = Left(nota2, 2) & "/" & Mid(nota2, 4, 2) & "/" & Right(nota2, 2)
        ' A missing name or ID turns the customer into a generic non-taxpayer with ID "0", so the
        ' open call always gets both fields.
        If clinti = "" Or cii = "" Then
            clinti = "NO CONTRIBUYENTE"
            cii = "0"
        End If

        cii = ToFixRiCustomer(cii)

        ' Largo is still 50 here and caps the customer name. It is set to 31 inside the loop for
        ' item descriptions.
        If Not AbrirNotadeCredito(ReemP(Left(clinti, Largo)), ReemP(cii), nota1, serialprt1, nota2, "1200") Then
            RIGCancelDocFiscal()
            PFNerror = True
            Return False
        End If

        Try
            For ik As Integer = 0 To Obje.Rows.Count - 1

                ' Maps the tax name in column 5 to the printer's tax letter. Index 4 of
                ' DevTaxNameSTR is never tested, and any unmatched value prints as "E".
                If Obje.Item(5, ik).Value = DevTaxNameSTR(0) Then
                    Tdoc = "E"
                ElseIf Obje.Item(5, ik).Value = DevTaxNameSTR(1) Then
                    Tdoc = "G"
                ElseIf Obje.Item(5, ik).Value = DevTaxNameSTR(2) Then
                    Tdoc = "R"
                ElseIf Obje.Item(5, ik).Value = DevTaxNameSTR(3) Then
                    Tdoc = "A"
                ElseIf Obje.Item(5, ik).Value = DevTaxNameSTR(5) Then
                    Tdoc = "P"
                Else
                    Tdoc = "E"
                End If

                'El descuento y recargo En Producto - luego el descuento en pago o todo
                Dim Mdes1 As Double = 0
                If IsNumeric(Obje.Item(16, ik).Value) Then Mdes1 = Obje.Item(16, ik).Value

                ' Column 3 is the base amount. The row discount comes off first, then prRec is
                ' added to the reduced amount. For example, 100 with 10% and prRec 5 gives 90,
                ' then 94.5.
                MontoNeto = Obje.Item(3, ik).Value
                Dim Mdes0 As Double = MontoNeto * Mdes1 / 100
                MontoNeto = MontoNeto - Mdes0
                Dim MRecar0 As Double = MontoNeto * prRec / 100
                MontoNeto = MontoNeto + MRecar0

                confno = Obje.Item(2, ik).Value
                ' When Fis1 is set, the description is prefixed with the code from column 1.
                If Fis1 Then
                    confno = Obje.Item(1, ik).Value.ToString & "-" & Obje.Item(2, ik).Value
                End If
                Largo = 31
                If Mdes1 > 0 Then RIG_LineaEXFiscal(ReemP("Descuento en Producto (" & Mdes1 & "%) Por " & Mdes0))

                ' Rows whose column 0 value is zero or negative print only as a non-fiscal text
                ' line, with no amount.
                If CDbl(Obje.Item(0, ik).Value) <= 0 Then
                    RIG_LineaEXFiscal(Left(ReemP(confno), Largo))
                Else
                    ' Commas are stripped after formatting, so 2.5 becomes "00002.500", or
                    ' "00002500" under a comma-decimal culture.
                    Dim IngrCod As String = Replace(Format(CDbl(Obje.Item(0, ik).Value), "00000.000"), ",", "")
                    Dim IngrMonto As String = Replace(My_Formati(MontoNeto, 2, 0), ",", "")

                    If Not RIG_ItemProd(Left(ReemP(confno), Largo), IngrCod, IngrMonto, Tdoc) Then
                        RIGCancelDocFiscal()
                        PFNerror = True
                        Return False
                    End If
                End If

                If SIcodigobarra Then
                    ' Barcodes print only when SIcodigobarra and Fis6 are both set and CodPartfis
                    ' is positive.
                    If Fis6 And Not CodPartfis <= 0 Then
                        RIGCodigoBarra(PrepareCodeClic(Obje.Item(1, ik).Value, Obje.Item(0, ik).Value, PedNum, ik))
                    End If
                End If

            Next

            If Not prdes <= 0 Then
                Dim tt As String = SubTotal()
                ' Padding with extra separators guarantees that indices 1 to 5 exist even when
                ' SubTotal returns fewer fields.
                Dim tts() As String = Split(tt & "|||||||", "|")
                Dim ds1 As String = tts(1)
                ' Fields 1 to 5 of the subtotal are read in the order E, P, R, G, A. The global
                ' discount is applied only to groups with a positive amount.
                If Val(ds1) > 0 Then DescuentoX("E", prdes)
                ds1 = tts(2)
                If Val(ds1) > 0 Then DescuentoX("P", prdes)
                ds1 = tts(3)
                If Val(ds1) > 0 Then DescuentoX("R", prdes)
                ds1 = tts(4)
                If Val(ds1) > 0 Then DescuentoX("G", prdes)
                ds1 = tts(5)
                If Val(ds1) > 0 Then DescuentoX("A", prdes)
            End If

            If NmontoIGTF > 0 Then
                ImpuestoIGTF(NmontoIGTF)
            End If

            PFNerror = False
            ' The partial close must come before the footer text lines below. A failure cancels
            ' the whole document.
            If Not RIG_CierreParcial() Then
                RIGCancelDocFiscal()
                PFNerror = True
                Return False
            End If


            If diri.Length > 1 Then
                RIG_LineaEXFiscal(("Direccion Fiscal:"))
                ' The address wraps at 40 characters, so at most 80 characters are printed and the
                ' rest is dropped.
                RIG_LineaEXFiscal(ReemP(Left(diri, 40)))
                If diri.Length > 40 Then RIG_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                If tili.Length > 1 Then RIG_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If

            ' Each footer line is cut to 40 characters.
            If prdes > 0 Then RIG_LineaEXFiscal(Left("** Descuento " & prdes & " % " & Tot_Desc, 40))
            If prRec > 0 Then RIG_LineaEXFiscal(Left("** Recargo   " & prRec & " % " & Tot_Recargo, 40))


            lamensj = "DEVOLUCION: " & ReemP(det_Pago)
            RIG_LineaEXFiscal(Left("Pedido: " & PedNum & " " & lamensj, 40))


            If vendedor.Length > 2 Then RIG_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))


            If cartaAval <> vbNullString Then
                RIG_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))
            End If


            If cpaciente <> vbNullString Then
                RIG_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            End If

            If ciipaciente <> vbNullString Then
                RIG_LineaEXFiscal(Left("Intervencion: " & cintervencion, 40))
            End If

            If ciipaciente <> vbNullString Then
                RIG_LineaEXFiscal(Left("Historia: " & chistoria, 40))
            End If
            If mensajeNuevo <> vbNullString Then
                RIG_LineaEXFiscal(Left(mensajeNuevo, 40))
            End If

            If MensajeEnFacturayNotas.ToString <> vbNullString Then
                RIG_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))
            End If


            ' Non-taxpayers get an extra line describing the contributor type for the country.
            If Not IsContribuyente Then RIG_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))

            ' The return value is not checked. Success is decided afterwards by PFNerror alone.
            RIG_CierreTotal()

            If Not PFNerror Then

                ' If no note number was obtained, the user is asked for one. The input is cut to
                ' 20 characters and also copied to NControlft. A blank answer only shows a
                ' message, and the function still returns True.
                If NCreditoGeneral = "0" Or NCreditoGeneral = "" Then
                    MsgBox("¡No se pudo obtener el numero de la Nota de Credito!", MsgBoxStyle.Exclamation, "Error de comunicación")

                    Dim Nfis2 As String = InputBox("¡Por favor escriba el numero de la Nota de Credito!", "No se pudo obtener el Numero de documento", , , )

                    If Not Nfis2 = "" Then
                        NCreditoGeneral = Left(Nfis2, 20)
                        NControlft = NCreditoGeneral
                    Else
                        MsgBox("¡No asignó ningun numero valor para la Nota de Credito!" & vbNewLine & "Se le colocará el Numero (1)", MsgBoxStyle.Exclamation, "Numero de Nota de credito")
                    End If
                End If


                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            ' Any exception during printing cancels the open fiscal document and sets PFNerror
            ' before returning False.
            RIGCancelDocFiscal()
            PFNerror = True
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Return False
        End Try

    End Function

End Class
