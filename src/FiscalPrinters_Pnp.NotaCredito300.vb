' Prints a credit note on a fiscal printer from the rows of a DataGridView. After a printer check
' it opens the credit-note document with the customer and the referenced invoice, then sends each
' row as an item with its tax rate and adjusted price. It then makes a partial close, prints
' footer text lines and makes the total close, using the IGTF variants of both closes when an IGTF
' amount is given. Each failing step cancels the document, sets the shared PFNerror flag and
' returns False. On success it may ask the user for the document number held in NCreditoGeneral.
Partial Public Class FiscalPrinters_Pnp


    Friend Function PNPLegalNotaCr300(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double,
                                   ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                                   ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String,
                                   ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                   ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String,
                                   ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        Dim e As DataGridView = Obji, Precio As Double

        Dim moneda As String

        Dim nomb1 As Integer = 38

        PFNerror = False

        ' A failed check returns False but leaves PFNerror False.
        If PNPCheckPrinter() = False Then
            Exit Function
        End If

        PFNerror = False

        ''aqui corrigo la fecha de ingles a espa
        nota2 = Left(nota2, 2) & "/" & Mid(nota2, 4, 2) & "/" & Right(nota2, 2)

        ' If either the name or the ID is empty, both are replaced, so a named customer without an
        ' ID is also printed as a non-taxpayer.
        If (clinti = "" Or cii = "") Then
            clinti = "NO CONTRIBUYENTE"
            cii = "0"
        End If

        ''Colocar 0 al inicio de la cedula
        cii = ToFixRiCustomer(cii)

        ' The customer name is cut to 38 characters (nomb1) before it is sent.
        If (Not AbrirNotadeCredito(ReemP(Left$(clinti, nomb1)), ReemP(cii), nota1, serialprt1, nota2, "1200")) Then
            PNPCancelDocFiscal()
            PFNerror = True
            PNPLegalNotaCr300 = False
            Exit Function
        End If
        Try

            ' Grid columns used: 0 quantity, 1 and 2 product code parts, 3 unit price, 5 tax name,
            ' 16 per-product discount percent.
            For i As Integer = 0 To e.Rows.Count - 1 Step 1
                ' Tax names at indexes 1 to 3 send the configured rate as "00.00", so a rate of 16
                ' gives "16.00". Index 0, index 4 and unknown names fall back to "0000".
                If e.Item(5, i).Value = DevTaxNameSTR(0) Then
                    moneda = "0000"
                ElseIf (e.Item(5, i).Value = DevTaxNameSTR(1)) Then
                    moneda = Format(CDbl(Iva1), "00.00") ' "0800"
                ElseIf (e.Item(5, i).Value = DevTaxNameSTR(2)) Then
                    moneda = Format(CDbl(Iva2), "00.00") '"1200"
                ElseIf (e.Item(5, i).Value = DevTaxNameSTR(3)) Then
                    moneda = Format(CDbl(Iva3), "00.00") '"1200"
                ElseIf (e.Item(5, i).Value = DevTaxNameSTR(5)) Then
                    moneda = Format("0001", "00.00") '"1200"
                Else
                    moneda = "0000"
                End If

                Dim prdesproducto As Double = 0.0
                ''17-04-2018 descuento por producto 
                If IsNumeric(e.Item(16, i).Value) Then
                    prdesproducto = CDbl(e.Item(16, i).Value)
                End If
                Precio = CDbl(e.Item(3, i).Value)

                ' Each percentage is taken on the already discounted price. For example, price
                ' 100 with prdesproducto 10 gives 90, and prRec 5 then adds 4.5, giving
                ' 94.5; a global discount prdes comes off between the two.
                Dim mtDes As Double = Precio * prdesproducto / 100
                Precio = Precio - mtDes
                Dim mtDsc As Double = Precio * prdes / 100
                Precio = Precio - mtDsc
                Dim mtRec As Double = Precio * prRec / 100
                Precio = Precio + mtRec

                Dim Codproducto As String = CStr(e.Item(2, i).Value)
                ' When Fis1 is set, the printed code joins columns 1 and 2 with a dash.
                If Fis1 Then Codproducto = e.Item(1, i).Value.ToString & "-" & e.Item(2, i).Value
                Dim nombcant As Integer = 40
                ''18-04-2018 para colocar el descuento del producto 
                ''12-02-2020 para que imprime diferente que las otras  impresoras
                If prdesproducto > 0 Then
                    PNP_LineaEXFiscal(ReemP("Descuento en Producto (" & prdesproducto & "%) Por " & CStr(mtDes)))
                End If
                ' A row with zero or negative quantity is printed only as a text line and not as a
                ' fiscal item. The jump still reaches the barcode step.
                If CDbl(e.Item(0, i).Value) <= 0.0 Then
                    PNP_LineaEXFiscal(Left$(ReemP(Codproducto), nombcant)) ''nombre del producto
                    GoTo LMH
                End If
                ' The quantity 2.5 becomes "00002.500". Commas are then removed, so under a
                ' comma-decimal culture "00002,500" is sent as "00002500". The price string is
                ' treated the same way.
                Dim FcanT As String = Replace((Format(CDbl(e.Item(0, i).Value), "00000.000")), ",", "")
                Dim prru As String = Replace(My_Formati(CDbl(Precio), 2, 0), ",", "")
                If PNP_ItemProd(Left$(ReemP(Codproducto), nombcant), FcanT, prru, moneda) = False Then
                    PNPCancelDocFiscal()
                    PFNerror = True
                    PNPLegalNotaCr300 = False
                    Exit Function
                End If
LMH:
                'IMPRESION DEL CODIGO DE BARRAS 
                If SIcodigobarra = True Then
                    ' A barcode is printed only when SIcodigobarra and Fis6 are both set and
                    ' CodPartfis is positive.
                    If Fis6 = True And CodPartfis > 0 Then PNPCodigoBarra(PrepareCodeClic(e.Item(1, i).Value, e.Item(0, i).Value, PedNum, i))
                End If

            Next

            PFNerror = False

            Dim CtCierreParcial As Boolean
            ' A positive IGTF amount selects the IGTF partial close. Zero or a negative amount
            ' uses the plain one.
            If (NmontoIGTF > 0) Then
                CtCierreParcial = PNP_CierreParcialIGTF(NmontoIGTF)
            Else
                CtCierreParcial = PNP_CierreParcial()

            End If


            If CtCierreParcial = False Then
                PNPCancelDocFiscal()
                PFNerror = True
                PNPLegalNotaCr300 = False
                Exit Function
            End If

            ' The address is printed in at most two 40-character lines, so anything past 80
            ' characters is dropped. A phone number is printed only when an address is printed.
            If diri.Length > 1 Then
                PNP_LineaEXFiscal("Direccion Fiscal:")
                PNP_LineaEXFiscal(ReemP(Left(diri, 40)))
                If diri.Length > 40 Then PNP_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                If tili.Length > 1 Then PNP_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If
            'IMPRESION DEL DESCUENTO GLOBAL
            If prdes > 0 Then PNP_LineaEXFiscal(ReemP("Descuento Global por  " & prdes & "% "))
            Dim ntpgo As String = "DEVOLUCION" & ": " & ReemP(det_Pago)
            PNP_LineaEXFiscal(Left("Pedido: " & PedNum & " " & ntpgo, 40))
            If vendedor.Length > 2 Then
                PNP_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))
            End If
            ' In VB, comparing a string with Nothing treats Nothing as an empty string, so empty
            ' values skip these lines as well. The same holds for the checks below.
            If cartaAval <> Nothing Then
                PNP_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " " & "De Fecha: " & cartafecha, 40))
            End If
            If cpaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString() & " " & ciipaciente, 40))
            End If
            ' The intervention and history line depends on the patient ID, not on the intervention
            ' value.
            If ciipaciente <> Nothing Then
                PNP_LineaEXFiscal(Left("Intervencion: " & cintervencion & " " & "Historia: " & chistoria, 40))
            End If

            ' se coloco para que busque el mensaje general
            If mensajeNuevo <> Nothing Then
                PNP_LineaEXFiscal(Left(mensajeNuevo, 40))
            End If

            If MensajeEnFacturayNotas.ToString <> Nothing Then
                PNP_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))
            End If

            ' The taxpayer-type line is added only for non-taxpayers.
            If (Not IsContribuyente) Then
                PNP_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))
            End If
            Dim CtCierre As Boolean

            If (NmontoIGTF > 0) Then
                ' The IGTF total close receives the value computed from NmontoIGTF by
                ' DevCalculoTotalIGTF, not the raw amount.
                CtCierre = PNP_CierreTotalIGTF(DevCalculoTotalIGTF(NmontoIGTF))
            Else
                CtCierre = PNP_CierreTotal()
            End If
            If CtCierre = False Then
                PNPCancelDocFiscal()
                PFNerror = True
                PNPLegalNotaCr300 = False
                Exit Function
            End If

            If PFNerror = False Then
                ' When the printer gives no document number, the user is asked for one. The answer
                ' is cut to 20 characters and also copied to NControlft. An empty answer only
                ' shows a message and leaves NCreditoGeneral unchanged, and the function still
                ' returns True.
                If NCreditoGeneral = "0" Or NCreditoGeneral = "" Then
                    MsgBox("¡No se pudo obtener el numero de la Nota de Credito!", MsgBoxStyle.Exclamation, "Error de comunicación")
                    Dim nc As String = InputBox("¡Por favor escriba el numero de la Nota de Credito!",
                                                 "No se pudo obtener el Numero de documento", DefaultResponse:="")
                    If nc <> "" Then
                        NCreditoGeneral = Left(nc, 20)
                        NControlft = NCreditoGeneral
                    Else
                        MsgBox("¡No asignó ningun numero valor para la Nota de Credito!" & vbNewLine &
                               "Se le colocará el Numero (1)", vbExclamation, "Numero de Nota de credito")
                    End If
                End If

                PNPLegalNotaCr300 = True
                Exit Function
            Else
                PNPLegalNotaCr300 = False
                Exit Function
            End If

        Catch ex As Exception
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            PNPCancelDocFiscal()
            PFNerror = True
            PNPLegalNotaCr300 = False
        End Try

    End Function
End Class
