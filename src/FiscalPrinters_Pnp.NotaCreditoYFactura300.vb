' Prints fiscal documents on the printer from a grid of sale lines: a credit note tied to an
' earlier invoice, or a sales invoice. Both functions follow the same order. They check the
' printer and open the document, then send one item per grid row with its tax code and net unit
' price. After that they make a partial close, with an IGTF variant when an amount is given, print
' free-text footer lines, and make the total close. A failed printer call or an exception cancels
' the open document through PNPCancelDocFiscal, sets the shared PFNerror flag and returns False.
Imports System.Text
Imports System.Math
Partial Public Class FiscalPrinters_Pnp


    ''' <summary>
    ''' Prints a credit note for the grid rows against the invoice given by nota1, serialprt1 and
    ''' nota2. It returns True only when every printer step succeeds.
    ''' </summary>
    Friend Function PNPLegalNotaCr(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String,
                                   diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String,
                                   MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String, NmontoIGTF As Double) As Boolean

        ' Obji must be a DataGridView; the cast throws before anything is printed if it is not.
        Dim Det As DataGridView = CType(Obji, DataGridView)
        Dim precio As Double
        Dim Iva As String
        Dim Tasa As Integer = 38 'espacio de la descripcion
        PFNerror = False

        ' Exit Function here leaves the Boolean result at its default, so a printer that fails the
        ' check yields False without opening a document.
        If PNPCheckPrinter() = False Then Exit Function
        PFNerror = False
        ' Rebuilds the invoice date as characters 1-2, 4-5 and the last two, joined by slashes.
        ' For example, a dd-mm-yyyy value becomes dd/mm/yy.
        nota2 = Left(nota2, 2) + "/" + Mid(nota2, 4, 2) + "/" + Right(nota2, 2)
        ' A missing name or ID makes the customer a generic non-contributor with ID "0", so the
        ' document can still be opened.
        If clinti = "" Or cii = "" Then
            clinti = "NO CONTRIBUYENTE" : cii = "0"
        End If

        cii = ToFixRiCustomer(cii)
        ' The note is opened with the customer, the referenced invoice number, serial and
        ' reformatted date. If the opening fails, the document is cancelled and nothing else is
        ' sent.
        Dim salida2 As Boolean
        'SI ES FISCAL
        '************************
        salida2 = AbrirNotadeCredito(ReemP(Left(clinti, Tasa)), ReemP(cii), nota1, serialprt1, nota2, "1200")
        '**************************
        If salida2 = False Then
            PNPCancelDocFiscal() : PFNerror = True : Return False
        End If

        Try
            ' Facturamos
            Dim I As Integer
            For I = 0 To Det.Rows.Count - 1
                ' Column 5 holds the tax name and is matched against DevTaxNameSTR entries 0, 1,
                ' 2, 3 and 5. Entry 0 and any unmatched name, including entry 4, give the code
                ' "0000". The rates Iva1 to Iva3 are formatted with two decimals, so a rate of 16
                ' is sent as "16.00".
                If Det.Item(5, I).Value = DevTaxNameSTR(0) Then
                    Iva = "0000"
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(1) Then
                    Iva = Format(Iva1, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(2) Then
                    Iva = Format(Iva2, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(3) Then
                    Iva = Format(Iva3, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(5) Then
                    Iva = Format("0001", "00.00")
                Else
                    Iva = "0000"
                End If

                Dim prDesPro As Double = 0
                ' Column 16 is the per-item discount percent; a blank or non-numeric cell counts
                ' as 0.
                If IsNumeric(Det.Item(16, I).Value) = True Then prDesPro = CType(Det.Item(16, I).Value, Double)
                precio = CType(Det.Item(3, I).Value, Double)
                ' The item discount, then the global discount prdes, then the surcharge prRec are
                ' applied in that order, each on the running price. Price 100 with 10%, 5% and 2%
                ' gives 90, then 85.5, then 87.21.
                Dim Des As Double = precio * prDesPro / 100

                precio = precio - Des

                Dim Dpd As Double = (precio * prdes) / 100
                precio = precio - Dpd

                Dim Dp As Double = (precio * prRec) / 100
                precio = precio + Dp

                Dim Producto As String = CType(Det.Item(2, I).Value, String)
                ' With Fis1 set, the item code from column 1 is prefixed to the description with a
                ' hyphen.
                If Fis1 = True Then
                    Producto = CType(Det.Item(1, I).Value.ToString + "-" & Det.Item(2, I).Value, String)
                End If
                ' Descriptions on this note may use up to 40 characters, while the invoice uses
                ' 20.
                Dim Limite As Integer = 40

                If prDesPro > 0 Then
                    PNP_LineaEXFiscal(ReemP("Descuento en Producto (" & prDesPro & "%) Por " & Des))
                End If

                ' A row whose quantity in column 0 is zero or negative is printed as a plain text
                ' line rather than as a sold item.
                If CType(Det.Item(0, I).Value, Double) <= 0 Then
                        PNP_LineaEXFiscal(Left(ReemP(Producto), Limite))
                    Else
                        Dim cantidadA As String
                        ' Quantity is formatted with five integer and three decimal digits, and
                        ' any comma is stripped. Under a culture that writes decimals with a
                        ' comma, 2.5 becomes 00002,500 and is sent as 00002500.
                        cantidadA = Replace(Format(CType(Det.Item(0, I).Value, Double), "00000.000"), ",", "")
                        Dim vventaItems As String = Replace(My_Formati(precio, 2, 0), ",", "")
                        ' A rejected item cancels the whole document, so no partial note is left
                        ' open.
                        If Not PNP_ItemProd(Left(ReemP(Producto), Limite), cantidadA, vventaItems, Iva) Then
                            PNPCancelDocFiscal() : PFNerror = True : Return False
                        End If

                    End If

                ' A barcode is printed per row only when barcodes are enabled, Fis6 is set and
                ' CodPartfis is positive.
                If SIcodigobarra = True Then
                    If Fis6 = True And CodPartfis > 0 Then
                        PNPCodigoBarra(PrepareCodeClic(CType(Det.Item(1, I).Value, String), CType(Det.Item(0, I).Value, String), CStr(PedNum), I))
                    End If
                End If

            Next
            PFNerror = False
            '********************************************
            '        Forma de Pago
            Dim salida As Boolean
            ' With an IGTF amount the IGTF variants of both closes are used. The total close then
            ' receives the figure from DevCalculoTotalIGTF instead of closing plainly.
            If NmontoIGTF > 0 Then
                salida = PNP_CierreParcialIGTF(NmontoIGTF)
            Else
                salida = PNP_CierreParcial()
            End If
            If salida = False Then
                PNPCancelDocFiscal() : PFNerror = True : Return False
            End If

            ' The address goes on two 40-character lines at most. A 95-character address prints
            ' characters 1-40 and 41-80, and the rest is not printed.
            If diri.Length > 1 Then
                PNP_LineaEXFiscal("Direccion Fiscal:")
                PNP_LineaEXFiscal(ReemP(Left(diri, 40)))
                If diri.Length > 40 Then PNP_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                If tili.Length > 1 Then PNP_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If

            If prdes > 0 Then
                PNP_LineaEXFiscal(ReemP("Descuento Global por  " & prdes & "% "))
            End If

            Dim comm As String = "DEVOLUCION: " & ReemP(det_Pago)
            ' The order number and the devolution detail share one line cut to 40 characters, so a
            ' long det_Pago is truncated.
            PNP_LineaEXFiscal(Left("Pedido: " & PedNum & " " & comm, 40))
            If vendedor.Length > 2 Then PNP_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))

            ' In Visual Basic a string compared with Nothing equals it when empty, so each of
            ' these blocks prints only for a non-empty value.
            If cartaAval <> Nothing Then
                PNP_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))
            End If

            If cpaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            End If

            If ciipaciente <> Nothing Then
                ' The intervention and history line depends on the patient ID, not on
                ' cintervencion itself.
                PNP_LineaEXFiscal(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, 40))
            End If
            If mensajeNuevo <> Nothing Then
                PNP_LineaEXFiscal(Left(mensajeNuevo, 40))
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                PNP_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))
            End If
            ' Customers that are not contributors get an extra line built from the shop's
            ' contributor type and country code.
            If IsContribuyente = False Then
                PNP_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))
            End If
            Dim salida4 As Boolean

            If NmontoIGTF > 0 Then
                salida4 = PNP_CierreTotalIGTF(DevCalculoTotalIGTF(NmontoIGTF))
            Else
                salida4 = PNP_CierreTotal()
            End If


            ' The note is only final after the total close succeeds; a failure here still cancels
            ' it.
            If salida4 = False Then
                PNPCancelDocFiscal() : PFNerror = True : Return False
            End If
            '*************
            If PFNerror = False Then
                ' When no note number was obtained, the user is asked to type one. The reply is
                ' cut to 20 characters and stored in both NCreditoGeneral and NControlft.
                If NCreditoGeneral = "0" Or NCreditoGeneral = "" Then
                    MsgBox("¡No se pudo obtener el numero de la Nota de Credito!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error de comunicación")
                    Dim Nc As String = InputBox("¡Por favor escriba el numero de la Nota de Credito!", "No se pudo obtener el Numero de documento")
                    If Nc <> "" Then
                        NCreditoGeneral = Left(Nc, 20)
                        NControlft = NCreditoGeneral
                    Else
                        MsgBox("¡No asignó ningun numero valor para la Nota de Credito!" & vbCrLf & "Se le colocará el Numero (1)", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Numero de Nota de credito")
                    End If
                End If
                Return True
            End If
            ' Reached only when PFNerror was set during the printing steps.
            Return False
        Catch ex As Exception
            ' Any exception shows an error message and cancels the open document, so the printer
            ' is not left mid-document.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al facturar")
            PNPCancelDocFiscal() : PFNerror = True
            Return False
        End Try
    End Function

    

    ''' <summary>
    ''' Prints a sales invoice. The item discount and the global discount prdes are taken off the unit
    ''' price and the surcharge prRec added to it before it is sent, so the printer never applies them
    ''' itself.
    ''' </summary>
    Friend Function PNPLegal300(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String,
                                diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String,
                                MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, NmontoIGTF As Double) As Boolean

        ' Obji is cast to a DataGridView, as in the credit note; the columns are read by the same
        ' indices.
        Dim Det As DataGridView = CType(Obji, DataGridView)
        Dim precio As Double
        Dim Iva As String
        Dim Tasa As Integer = 38 'espacio de la descripcion
        PFNerror = False

        ' As with the credit note, this exit returns the default False before any document is
        ' opened.
        If PNPCheckPrinter() = False Then Exit Function
        PFNerror = False

        If clinti = "" Or cii = "" Then
            clinti = "NO CONTRIBUYENTE" : cii = "0"
        End If

        ' The invoice is opened with only the customer name, cut to 38 characters, and the ID;
        ' there is no reference document.
        cii = ToFixRiCustomer(cii)

        'SI ES FISCAL
        '************************
        If AbrirFactura(ReemP(Left(clinti, Tasa)), ReemP(cii)) = False Then
            PNPCancelDocFiscal() : PFNerror = True : Return False
        End If
        '**************************

        Try

            ' Facturamos

            Dim I As Integer
            For I = 0 To Det.Rows.Count - 1

                ' Same tax-name mapping as the credit note: entries 0, 1, 2, 3 and 5 are matched,
                ' and anything else gives "0000".
                If Det.Item(5, I).Value = DevTaxNameSTR(0) Then
                    Iva = "0000"
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(1) Then
                    Iva = Format(Iva1, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(2) Then
                    Iva = Format(Iva2, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(3) Then
                    Iva = Format(Iva3, "00.00")
                ElseIf Det.Item(5, I).Value = DevTaxNameSTR(5) Then
                    Iva = Format("0001", "00.00")
                Else
                    Iva = "0000"
                End If

            Dim prDesPro As Double = 0
            If IsNumeric(Det.Item(16, I).Value) = True Then prDesPro = CType(Det.Item(16, I).Value, Double)

            precio = CType(Det.Item(3, I).Value, Double)
            Dim Des As Double = precio * prDesPro / 100
            precio = precio - Des

            Dim Dp As Double = (precio * prdes) / 100
            precio = precio - Dp

            Dim Dpp As Double = (precio * prRec) / 100
            precio = precio + Dpp

            Dim Producto As String = CType(Det.Item(2, I).Value, String)
            If Fis1 = True Then
                Producto = CType(Det.Item(1, I).Value.ToString + "-" & Det.Item(2, I).Value, String)
            End If
            ' Item descriptions on the invoice are limited to 20 characters; longer names are
            ' handled in the Fis3 block below.
            Dim Limite As Integer = 20
                If prDesPro > 0 Then
                    PNP_LineaEXFiscal(ReemP("Descuento en Producto (" & prDesPro & "%) Por " & Des))
                End If
                ' With Fis2 set, a non-empty column 7 is printed as a warranty line before the
                ' item.
                If Fis2 And Det.Item(7, I).Value <> Nothing Then
                    PNP_LineaEXFiscal(ReemP("Gtia: " & Left(CType(Det.Item(7, I).Value, String), 40)))
                End If
            Dim M1 As Single
            ' Column 10 holds serial numbers separated by "#". They are skipped entirely when
            ' PREPARAsERIAL is True.
            If Trim(CType(Det.Item(10, I).Value, String)) <> Nothing And PREPARAsERIAL = False Then
                Dim AR As String() = Split(Det.Item(10, I).Value, "#")
                Dim b As Integer
                ' The loop stops one short of the last element, so text after the final "#" is not
                ' printed. For example, "A1#B2#" prints A1 and B2.
                For b = LBound(AR) To UBound(AR) - 1

                        ' Serials are printed as text lines while M1 is at most 2; after that each
                        ' one adds an entry to SerialesAdd instead.
                        If M1 > 2 Then
                            SerialesAdd.Append("nueva lienea")
                        Else
                            PNP_LineaEXFiscal(ReemP(Left("**S/N:" & AR(b), 40)))
                        End If
                        M1 += 1
                Next

            End If
            ' With Fis3 set, a name longer than 22 characters is split. The head is printed as a
            ' text line, and the item itself carries the next piece. A 30-character name prints
            ' characters 1-20 as text and sends characters 21-30 as the item description. Names
            ' over 41 characters print 40 as text, and characters 41-60 go with the item.
            If Fis3 = True And Producto.Length > Limite + 2 Then
                If Producto.Length > 41 Then
                    PNP_LineaEXFiscal(Left(ReemP(Producto), 40)) : Producto = Mid(Producto, 41, Limite)
                Else
                        PNP_LineaEXFiscal(Left(ReemP(Producto), Limite)) : Producto = Mid(Producto, Limite + 1, Limite)
                    End If

            End If
                ' Zero or negative quantities again become text lines instead of sold items.
                If CType(Det.Item(0, I).Value, Double) <= 0 Then
                    PNP_LineaEXFiscal(Left(ReemP(Producto), Limite))
                Else
                    Dim cantidadA As String
                    cantidadA = Replace(Format(CType(Det.Item(0, I).Value, Double), "00000.000"), ",", "")
                    Dim vventaItems As String = Replace(My_Formati(precio, 2, 0), ",", "")
                    If Not PNP_ItemProd(Left(ReemP(Producto), Limite), cantidadA, vventaItems, Iva) Then
                        PNPCancelDocFiscal() : PFNerror = True : Return False
                    End If

                End If

                If SIcodigobarra = True Then
                    If Fis6 = True And CodPartfis > 0 Then
                        PNPCodigoBarra(PrepareCodeClic(CType(Det.Item(1, I).Value, String), CType(Det.Item(0, I).Value, String), CStr(PedNum), I))
                    End If
                End If
        Next
            PFNerror = False

            '********************************************
            '        Forma de Pago

            'TEXTO EN FACTURA
            If NmontoIGTF > 0 Then
                ' The partial close must succeed before footer text is added; a failure cancels
                ' the invoice.
                Dim salida2 As Boolean = PNP_CierreParcialIGTF(NmontoIGTF)
                If salida2 = False Then
                    PNPCancelDocFiscal() : PFNerror = True : Return False
                End If
            Else
                If PNP_CierreParcial() = False Then
                    PNPCancelDocFiscal() : PFNerror = True : Return False
                End If
            End If


            If diri.Length > 1 Then
                PNP_LineaEXFiscal("Direccion Fiscal:")
                PNP_LineaEXFiscal(ReemP(Left(diri, 40)))
                If diri.Length > 40 Then PNP_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                If tili.Length > 1 Then PNP_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If
            ' Cond_pago False means paid now, so the payment detail and the amount paid in the
            ' currency Mone are shown. True means credit, and only the due date is printed.
            If Cond_pago = False Then
                PNP_LineaEXFiscal("Forma de Pago: " & ReemP(det_Pago))
                PNP_LineaEXFiscal("Pagado: " + Mone.ToString + " " + CStr(Mipago1))
            Else
                PNP_LineaEXFiscal("Credito, Vence el: " & (ReemP(FechaVence)))
            End If

            If prdes > 0 Then
                PNP_LineaEXFiscal(Left("** Descuento " & prdes & " % " & Tot_Desc, 40))

            End If

            If prRec > 0 Then
                PNP_LineaEXFiscal(Left("** Recargo   " & prRec & " % " & Tot_Recargo, 40))
            End If

            ' PedNum is an Integer, so comparing it with Nothing compares it with 0, and an order
            ' number of 0 is not printed.
            If PedNum <> Nothing Then
                PNP_LineaEXFiscal(Left("Pedido: " & PedNum, 40))
            End If
            If vendedor.Length > 2 Then PNP_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))

            If cartaAval <> Nothing Then
                PNP_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))
            End If

            If cpaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            End If

            ' Intervention and history each get their own line here. Both depend only on the
            ' patient ID being non-empty.
            If ciipaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Intervencion: " & cintervencion, 40))
            End If
            If ciipaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Historia: " & chistoria, 40))
            End If

            If mensajeNuevo <> Nothing Then
                PNP_LineaEXFiscal(Left(mensajeNuevo, 40))
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                PNP_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))
            End If

            If IsContribuyente = False Then
                PNP_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))
            End If

            ' The dynamic message prints its first 40 characters. When it is longer than 41,
            ' characters 41-80 follow on a second line.
            If FisMsgDynamic.Length > 2 Then
                PNP_LineaEXFiscal(Left(FisMsgDynamic.ToString, 40))
                If FisMsgDynamic.Length > 41 Then
                    PNP_LineaEXFiscal(Mid(FisMsgDynamic.ToString, 41, 40))
                End If
            End If

            ' With Fis8 set, an exchange-rate note computed from MontoApagar is added, cut to 40
            ' characters.
            If Fis8 = True Then
                PNP_LineaEXFiscal(Left(ColetillaTasaCambioFiscal(MontoApagar, 0), 40))
            End If
            Dim salida1 As Boolean

            ' The total close uses the IGTF variant whenever the partial close did, which keeps
            ' both closes consistent.
            If NmontoIGTF > 0 Then
                salida1 = PNP_CierreTotalIGTF(DevCalculoTotalIGTF(NmontoIGTF))
            Else
                salida1 = PNP_CierreTotal()
            End If

            If salida1 = False Then
                PNPCancelDocFiscal() : PFNerror = True : Return False
            End If
            '*************
            If PFNerror = False Then

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' As in the credit note, an exception cancels the open invoice and returns False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al facturar")
            PNPCancelDocFiscal() : PFNerror = True
            Return False
        End Try

    End Function

End Class
