' Builds byte frames for a fiscal printer, writes them to PuertoFiscalPrinter and reads back the
' reply. The barcode and fiscal-memory and audit report commands each assemble their frame by
' hand. Each frame has STX, SEC, a command byte, SEP-separated fields, ETX and four BCC bytes, and
' each command turns the reply into a three-field pipe string. PNPLegal runs a whole invoice in a
' fixed order: it opens the document, sends one item or non-fiscal line per grid row, makes a
' partial close, prints the trailer lines and makes the total close. Any failed step after the
' opening cancels the document and sets the shared PFNerror flag, and the Fis flags decide which
' optional lines appear.
Partial Public Class FiscalPrinters_Pnp


    ''' <summary>
    ''' Sends a frame with command value 70 that carries the text from NnombreItem and the first
    ''' characters of NombreTipo and UBIcacionEtiqeta. It returns "OK||" on success, "ER|" plus two
    ''' reply fields on a printer error, or a fixed development-error text on any exception inside
    ''' the Try. DevolverTextoFormateado runs before the Try, so a failure there reaches the caller
    ''' as an exception instead of an "ER|" string.
    ''' </summary>
    Private Function BarraCodePrint(ByVal NnombreItem As String, ByVal NombreTipo As String, ByVal UBIcacionEtiqeta As String) As String
        Dim DataStream() As Byte = DevolverTextoFormateado(NnombreItem)
        Try
            ' Convert.ToDecimal(70) is stored as the string "70" and converted back when it is
            ' assigned to a Byte, so the command slot holds the value 70.
            Dim CMDTest As String = Convert.ToDecimal(70)
            Dim largox As Integer
            largox = UBound(DataStream)
            ' The frame is 4 header bytes, largox text bytes, SEP, the type byte, SEP, the
            ' location byte, ETX and 4 BCC bytes. That is 13 + largox bytes, so the upper bound is
            ' 12 + largox; a 6-element DataStream (UBound 5) gives an 18-byte frame.
            Dim MyPackage(12 + largox) As Byte
            MyPackage(0) = STX
            MyPackage(1) = SEC
            MyPackage(2) = CMDTest
            MyPackage(3) = SEP
            Dim i As Integer
            Dim u As Integer = 4
            ' The loop stops at largox - 1, so the last element of DataStream is not copied. The
            ' frame size above counts exactly these largox bytes, and copying one more would run
            ' past the last BCC slot.
            For i = 0 To (largox - 1)
                MyPackage(u) = DataStream(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            ' Asc uses only the first character, and an empty string throws, which ends in the
            ' development-error result.
            MyPackage(u) = Asc(NombreTipo)
            u = u + 1
            MyPackage(u) = SEP
            u = u + 1
            MyPackage(u) = Asc(UBIcacionEtiqeta)
            u = u + 1
            MyPackage(u) = ETX
            ' The checksum is computed once ETX is in place, while the four trailing slots are
            ' still zero. Moving this call after the BCC writes would change the bytes it
            ' receives.
            Dim BccReturn() As Byte = GettheBcc(MyPackage)
            u = u + 1
            MyPackage(u) = BccReturn(0)
            u = u + 1
            MyPackage(u) = BccReturn(1)
            u = u + 1
            MyPackage(u) = BccReturn(2)
            u = u + 1
            MyPackage(u) = BccReturn(3)
            PuertoFiscalPrinter.Write(MyPackage, 0, MyPackage.Length)
            ' Appending one Chr(28) before splitting adds an empty last field. A reply with only
            ' two separators, "a<FS>b<FS>c", then splits into a, b, c and "", so index 3 is empty
            ' rather than out of range. A reply with fewer separators throws and ends in the
            ' development-error result.
            Dim Returned As String = RecibirComando()
            Dim Returned1 As String() = Split(Returned & Chr(28), Chr(28))
            ' A result other than OK needs at least three pipe parts; fewer makes the indexing
            ' throw, and the Catch supplies the error text instead.
            Dim Recibido As String() = Split(ValidarRespuestas(Returned1(3)), "|")
            If Recibido(0) = "OK" Then
                BarraCodePrint = "OK||"
            Else
                BarraCodePrint = ("ER|" & Recibido(1) & "|" & Recibido(2))
            End If

        Catch ex As Exception
            BarraCodePrint = "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Uses the same framing and reply handling as BarraCodePrint with command value 59. It carries
    ''' two text fields, from Nnum1 and Nnum2, and one byte from the first character of Ncle, and
    ''' each text field again leaves out the last element of its array.
    ''' </summary>
    Private Function RepMemoriaFiscalxNumero(ByVal Nnum1 As String, ByVal Nnum2 As String, ByVal Ncle As String) As String
        Dim DataStream() As Byte = DevolverTextoFormateado(Nnum1)
        Dim DataStream1() As Byte = DevolverTextoFormateado(Nnum2)
        Try
            Dim CMDTest As String = Convert.ToDecimal(59)
            Dim largox As Integer
            largox = UBound(DataStream)
            Dim largoY As Integer
            largoY = UBound(DataStream1)
            ' The frame is 4 header bytes + largox + SEP + largoY + SEP + the Ncle byte + ETX + 4
            ' BCC bytes, which is 12 + largox + largoY bytes; with UBounds of 8 and 8 the frame
            ' holds 28 bytes.
            Dim MyPackage(11 + largox + largoY) As Byte
            MyPackage(0) = STX
            MyPackage(1) = SEC
            MyPackage(2) = CMDTest
            MyPackage(3) = SEP
            Dim i As Integer
            Dim u As Integer = 4
            For i = 0 To (largox - 1)
                MyPackage(u) = DataStream(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            For i = 0 To (largoY - 1)
                MyPackage(u) = DataStream1(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            MyPackage(u) = Asc(Ncle)
            u = u + 1
            MyPackage(u) = ETX
            Dim BccReturn() As Byte = GettheBcc(MyPackage)
            u = u + 1
            MyPackage(u) = BccReturn(0)
            u = u + 1
            MyPackage(u) = BccReturn(1)
            u = u + 1
            MyPackage(u) = BccReturn(2)
            u = u + 1
            MyPackage(u) = BccReturn(3)
            PuertoFiscalPrinter.Write(MyPackage, 0, MyPackage.Length)
            Dim Returned As String = RecibirComando()
            Dim Returned1 As String() = Split(Returned & Chr(28), Chr(28))
            Dim Recibido As String() = Split(ValidarRespuestas(Returned1(3)), "|")
            If Recibido(0) = "OK" Then
                RepMemoriaFiscalxNumero = "OK||"
            Else
                RepMemoriaFiscalxNumero = ("ER|" & Recibido(1) & "|" & Recibido(2))
            End If

        Catch ex As Exception
            RepMemoriaFiscalxNumero = "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Uses the same framing as RepMemoriaFiscalxNumero with command value 58, taking Nfecha1 and
    ''' Nfecha2 as the two text fields.
    ''' </summary>
    Private Function RepMemoriaFiscalxFecha(ByVal Nfecha1 As String, ByVal Nfecha2 As String, ByVal Ncle As String) As String
        Dim DataStream() As Byte = DevolverTextoFormateado(Nfecha1)
        Dim DataStream1() As Byte = DevolverTextoFormateado(Nfecha2)
        Try
            Dim CMDTest As String = Convert.ToDecimal(58)
            Dim largox As Integer
            largox = UBound(DataStream)
            Dim largoY As Integer
            largoY = UBound(DataStream1)
            Dim MyPackage(11 + largox + largoY) As Byte
            MyPackage(0) = STX
            MyPackage(1) = SEC
            MyPackage(2) = CMDTest
            MyPackage(3) = SEP
            Dim i As Integer
            Dim u As Integer = 4
            For i = 0 To (largox - 1)
                MyPackage(u) = DataStream(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            For i = 0 To (largoY - 1)
                MyPackage(u) = DataStream1(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            MyPackage(u) = Asc(Ncle)
            u = u + 1
            MyPackage(u) = ETX
            Dim BccReturn() As Byte = GettheBcc(MyPackage)
            u = u + 1
            MyPackage(u) = BccReturn(0)
            u = u + 1
            MyPackage(u) = BccReturn(1)
            u = u + 1
            MyPackage(u) = BccReturn(2)
            u = u + 1
            MyPackage(u) = BccReturn(3)
            PuertoFiscalPrinter.Write(MyPackage, 0, MyPackage.Length)
            Dim Returned As String = RecibirComando()
            Dim Returned1 As String() = Split(Returned & Chr(28), Chr(28))
            Dim Recibido As String() = Split(ValidarRespuestas(Returned1(3)), "|")
            If Recibido(0) = "OK" Then
                RepMemoriaFiscalxFecha = "OK||"
            Else
                RepMemoriaFiscalxFecha = ("ER|" & Recibido(1) & "|" & Recibido(2))
            End If

        Catch ex As Exception
            RepMemoriaFiscalxFecha = "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-field framing with command value 61.
    ''' </summary>
    Private Function RepMemoriaAuditoriaxNumero(ByVal Nnum1 As String, ByVal Nnum2 As String, ByVal Ncle As String) As String
        Dim DataStream() As Byte = DevolverTextoFormateado(Nnum1)
        Dim DataStream1() As Byte = DevolverTextoFormateado(Nnum2)
        Try
            Dim CMDTest As String = Convert.ToDecimal(61)
            Dim largox As Integer
            largox = UBound(DataStream)
            Dim largoY As Integer
            largoY = UBound(DataStream1)
            Dim MyPackage(11 + largox + largoY) As Byte
            MyPackage(0) = STX
            MyPackage(1) = SEC
            MyPackage(2) = CMDTest
            MyPackage(3) = SEP
            Dim i As Integer
            Dim u As Integer = 4
            For i = 0 To (largox - 1)
                MyPackage(u) = DataStream(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            For i = 0 To (largoY - 1)
                MyPackage(u) = DataStream1(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            MyPackage(u) = Asc(Ncle)
            u = u + 1
            MyPackage(u) = ETX
            Dim BccReturn() As Byte = GettheBcc(MyPackage)
            u = u + 1
            MyPackage(u) = BccReturn(0)
            u = u + 1
            MyPackage(u) = BccReturn(1)
            u = u + 1
            MyPackage(u) = BccReturn(2)
            u = u + 1
            MyPackage(u) = BccReturn(3)
            PuertoFiscalPrinter.Write(MyPackage, 0, MyPackage.Length)
            Dim Returned As String = RecibirComando()
            Dim Returned1 As String() = Split(Returned & Chr(28), Chr(28))
            Dim Recibido As String() = Split(ValidarRespuestas(Returned1(3)), "|")
            If Recibido(0) = "OK" Then
                RepMemoriaAuditoriaxNumero = "OK||"
            Else
                RepMemoriaAuditoriaxNumero = ("ER|" & Recibido(1) & "|" & Recibido(2))
            End If

        Catch ex As Exception
            RepMemoriaAuditoriaxNumero = "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-field framing with command value 60.
    ''' </summary>
    Private Function RepMemoriaAuditoriaxFecha(ByVal Nfecha1 As String, ByVal Nfecha2 As String, ByVal Ncle As String) As String
        Dim DataStream() As Byte = DevolverTextoFormateado(Nfecha1)
        Dim DataStream1() As Byte = DevolverTextoFormateado(Nfecha2)
        Try
            Dim CMDTest As String = Convert.ToDecimal(60)
            Dim largox As Integer
            largox = UBound(DataStream)
            Dim largoY As Integer
            largoY = UBound(DataStream1)
            Dim MyPackage(11 + largox + largoY) As Byte
            MyPackage(0) = STX
            MyPackage(1) = SEC
            MyPackage(2) = CMDTest
            MyPackage(3) = SEP
            Dim i As Integer
            Dim u As Integer = 4
            For i = 0 To (largox - 1)
                MyPackage(u) = DataStream(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            For i = 0 To (largoY - 1)
                MyPackage(u) = DataStream1(i)
                u = u + 1
            Next
            MyPackage(u) = SEP
            u = u + 1
            MyPackage(u) = Asc(Ncle)
            u = u + 1
            MyPackage(u) = ETX
            Dim BccReturn() As Byte = GettheBcc(MyPackage)
            u = u + 1
            MyPackage(u) = BccReturn(0)
            u = u + 1
            MyPackage(u) = BccReturn(1)
            u = u + 1
            MyPackage(u) = BccReturn(2)
            u = u + 1
            MyPackage(u) = BccReturn(3)
            PuertoFiscalPrinter.Write(MyPackage, 0, MyPackage.Length)
            Dim Returned As String = RecibirComando()
            Dim Returned1 As String() = Split(Returned & Chr(28), Chr(28))
            Dim Recibido As String() = Split(ValidarRespuestas(Returned1(3)), "|")
            If Recibido(0) = "OK" Then
                RepMemoriaAuditoriaxFecha = "OK||"
            Else
                RepMemoriaAuditoriaxFecha = ("ER|" & Recibido(1) & "|" & Recibido(2))
            End If

        Catch ex As Exception
            RepMemoriaAuditoriaxFecha = "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Prints a whole fiscal invoice from the grid rows and returns True only when every printer
    ''' step succeeds. The grid columns read are 0 price, 1 code, 2 description, 3 quantity, 5 tax
    ''' name, 7 guarantee, 10 serials and 16 row discount percent. MontoApagar feeds the
    ''' exchange-rate line, and NmontoIGTF chooses the IGTF closing calls.
    ''' </summary>
    Friend Function PNPLegal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double,
      ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim cs As Single
        ' Obji is cast before the Try, so an object that is not a DataGridView raises an exception
        ' to the caller.
        Dim TablaMP As DataGridView = Obji
        Dim Cant As Double
        Dim Aim As String
        Dim tamFac As Integer = 38
        PFNerror = False
        ' Exit Function returns the Boolean default False but, unlike the other failure paths,
        ' leaves PFNerror False.
        If PNPCheckPrinter() = False Then Exit Function
        PFNerror = False
        ' In a single-line If, every statement after a colon belongs to the Then. So when either
        ' value is empty, both are replaced: the name with "NO CONTRIBUYENTE" and the id with "0".
        If clinti = "" Or cii = "" Then clinti = "NO CONTRIBUYENTE" : cii = "0"

        cii = ModMain.ToFixRiCustomer(cii)

        ' The customer name is cut to tamFac (38) characters before it is sent.
        If AbrirFactura(ReemP(Left(clinti, tamFac)), ReemP(cii)) = False Then
            PNPCancelDocFiscal()
            PFNerror = True
            Return False
        End If
        Try
            For icount As Integer = 0 To TablaMP.Rows.Count - 1
                'se pasa a string el iva 
                If TablaMP.Item(5, icount).Value = DevTaxNameSTR(0) Then
                    Aim = "0000" 'Exento
                ElseIf TablaMP.Item(5, icount).Value = DevTaxNameSTR(1) Then
                    Aim = Format(CDbl(Iva1), "00.00") 'Aplica el IVA1
                ElseIf TablaMP.Item(5, icount).Value = DevTaxNameSTR(2) Then
                    Aim = Format(CDbl(Iva2), "00.00") 'Aplica el IVA2
                ElseIf TablaMP.Item(5, icount).Value = DevTaxNameSTR(3) Then
                    Aim = Format(CDbl(Iva3), "00.00") 'Aplica el IVA3
                ElseIf TablaMP.Item(5, icount).Value = DevTaxNameSTR(5) Then
                    'si trae no exento mantiene el iva convencional
                    Aim = Format("0001", "00.00") 'NO Exento
                Else
                    Aim = "0000"
                End If

                Dim prdesi As Double = 0
                'viene dado por bultos o porcentaje
                If IsNumeric(TablaMP.Item(16, icount).Value) Then prdesi = TablaMP.Item(16, icount).Value
                Cant = TablaMP.Item(3, icount).Value
                ' The reductions change the quantity, not the price, in this order: the row
                ' percent, then the global prdes percent, then the prRec surcharge on the reduced
                ' value. With Cant 10, prdesi 10, prdes 5 and prRec 2: 10 - 1 = 9, then 9 - 0.45 =
                ' 8.55, then 8.55 + 0.171 = 8.721.
                Dim dismald As Double = (Cant * prdesi) / 100
                Cant = Cant - dismald
                Dim recargom As Double = (Cant * prdes) / 100
                Cant = Cant - recargom
                Dim RecMontoItemFinal As Double = (Cant * prRec) / 100
                Cant = Cant + RecMontoItemFinal

                Dim DESCRIp As String = TablaMP.Item(2, icount).Value
                'Ver si concatenamos el codigo de producto al nombre
                If Fis1 Then DESCRIp = TablaMP.Item(1, icount).Value.ToString & "-" & TablaMP.Item(2, icount).Value
                Dim largoDscp As Integer = 20

                ' Prints the row percent and dismald, the quantity removed, for example "Descuento
                ' en Producto (10%) Por 1".
                If prdesi > 0 Then PNP_LineaEXFiscal(ReemP("Descuento en Producto (" & prdesi & "%) Por " & dismald))

                'INGRESO GTIA
                If Fis2 And TablaMP.Item(7, icount).Value <> Nothing Then PNP_LineaEXFiscal(ReemP("Gtia: " & Left(TablaMP.Item(7, icount).Value, 40)))

                ' In Visual Basic a string compared with Nothing is compared as an empty string,
                ' so this tests for a non-empty serial list.
                If Trim(TablaMP.Item(10, icount).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Spliter() As String = Split(TablaMP.Item(10, icount).Value, "#")
                    ' The loop stops at UBound - 1, so the last "#"-separated piece is skipped;
                    ' "A#B#" prints A and B and skips the trailing empty piece.
                    For SerialSpaces As Integer = LBound(Spliter) To UBound(Spliter) - 1
                        ' cs is declared outside the row loop and never reset, so only the first
                        ' three serials of the whole invoice are printed. Each later serial
                        ' appends a text to SerialesAdd instead.
                        If cs > 2 Then
                            SerialesAdd.Append("nueva lienea")
                        Else
                            PNP_LineaEXFiscal(ReemP(Left("**S/N:" & Spliter(SerialSpaces), 40)))
                        End If
                        cs = cs + 1
                    Next
                End If
                'DETALLES
                If Fis3 And DESCRIp.Length > largoDscp + 2 Then
                    If DESCRIp.Length > 41 Then
                        PNP_LineaEXFiscal(Left(ReemP(DESCRIp), 40))
                        DESCRIp = Mid(DESCRIp, 41, largoDscp)
                    Else
                        PNP_LineaEXFiscal(Left(ReemP(DESCRIp), largoDscp))
                        DESCRIp = Mid(DESCRIp, largoDscp + 1, largoDscp)
                    End If
                End If

                ' Only a positive price in column 0 creates a fiscal item; a zero or negative
                ' price prints the description as a non-fiscal line.
                If TablaMP.Item(0, icount).Value > 0 Then
                    ' Format uses the current culture, and only commas are removed. Where the
                    ' decimal separator is a comma, 12.5 becomes "00012,500" and then "00012500".
                    Dim PrecioMaQ As String = Replace(Format(CDbl(TablaMP.Item(0, icount).Value), "00000.000"), ",", "")
                    Dim CantiXMak As String = Replace(My_Formati(Cant, 2, 0), ",", "")
                    If PNP_ItemProd(Left(ReemP(DESCRIp), largoDscp), PrecioMaQ, CantiXMak, Aim) = False Then
                        PNPCancelDocFiscal()
                        PFNerror = True
                        Return False
                    End If
                Else
                    PNP_LineaEXFiscal(Left(ReemP(DESCRIp), largoDscp))
                End If
                If SIcodigobarra Then
                    ' The barcode is built from the code, the price, PedNum and the row index, and
                    ' it is printed only when SIcodigobarra, Fis6 and a positive CodPartfis all
                    ' hold.
                    If Fis6 And CodPartfis > 0 Then PNPCodigoBarra(PrepareCodeClic(TablaMP.Item(1, icount).Value, TablaMP.Item(0, icount).Value, PedNum, icount))
                End If
            Next
            'CIERRE FISCAL
            PFNerror = False
            Dim cierÉ As Boolean
            ' A positive NmontoIGTF chooses the IGTF variant of both the partial close here and
            ' the total close later.
            If NmontoIGTF > 0.0 Then
                cierÉ = PNP_CierreParcialIGTF(NmontoIGTF)
            Else
                cierÉ = PNP_CierreParcial()
            End If
            ' As at the start, every colon-separated statement depends on the If, so the
            ' cancellation, the flag and the return happen together and only on failure.
            If cierÉ = False Then PNPCancelDocFiscal() : PFNerror = True : Return False
            'PAGOS
            'Imprimir Direccion Impresora Fiscal
            If diri.Length > 1 Then
                PNP_LineaEXFiscal("Direccion Fiscal:")
                PNP_LineaEXFiscal(ReemP(Left(diri, 40)))
                If diri.Length > 40 Then PNP_LineaEXFiscal(Mid(ReemP(diri), 41, 40))
                If tili.Length > 1 Then PNP_LineaEXFiscal(Left("Telefono: " & tili, 40))
            End If
            ' Cond_pago False prints a paid sale with its payment form and Mipago1; True prints
            ' the credit due date instead.
            If Cond_pago = False Then
                PNP_LineaEXFiscal("Forma de Pago: " & ReemP(det_Pago))
                PNP_LineaEXFiscal("Pagado: " & Mone.ToString & " " & Mipago1)

            Else
                PNP_LineaEXFiscal("Credito, Vence el: " & ReemP(FechaVence))
            End If
            If prdes > 0 Then PNP_LineaEXFiscal(Left("** Descuento " & prdes & " % " & Tot_Desc, 40))
            If prRec > 0 Then PNP_LineaEXFiscal(Left("** Recargo   " & prRec & " % " & Tot_Recargo, 40))

            If PedNum <> 0 Then PNP_LineaEXFiscal(Left("Pedido: " & PedNum, 40))
            If vendedor.Length > 2 Then PNP_LineaEXFiscal(Left("Vendedor: " & ReemP(vendedor), 40))
            If cartaAval <> Nothing Then PNP_LineaEXFiscal(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))
            If cpaciente <> Nothing Then PNP_LineaEXFiscal(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            ' The intervention and history lines both depend on ciipaciente rather than on their
            ' own values.
            If ciipaciente <> Nothing Then PNP_LineaEXFiscal(Left("Intervencion: " & cintervencion, 40))
            If ciipaciente <> Nothing Then PNP_LineaEXFiscal(Left("Historia: " & chistoria, 40))
            If mensajeNuevo <> Nothing Then PNP_LineaEXFiscal(Left(mensajeNuevo, 40))
            If MensajeEnFacturayNotas.ToString <> Nothing Then PNP_LineaEXFiscal(Left(MensajeEnFacturayNotas.ToString, 40))

            If IsContribuyente = False Then PNP_LineaEXFiscal(ElTipo_Contribuyente(MyContribuyentE, MyCodeCountry))
            If FisMsgDynamic.Length > 2 Then
                PNP_LineaEXFiscal(Left(FisMsgDynamic.ToString, 40))
                ' A message of exactly 41 characters prints only its first 40, because the second
                ' slice needs a length above 41.
                If FisMsgDynamic.Length > 41 Then PNP_LineaEXFiscal(Mid(FisMsgDynamic.ToString, 41, 40))
            End If
            If Fis8 Then PNP_LineaEXFiscal(Left(ColetillaTasaCambioFiscal(MontoApagar, 0), 40))

            Dim FinÉ As Boolean
            If NmontoIGTF > 0.0 Then
                ' The amount passed to the IGTF total close is the one DevCalculoTotalIGTF derives
                ' from NmontoIGTF.
                FinÉ = PNP_CierreTotalIGTF(DevCalculoTotalIGTF(NmontoIGTF))
            Else
                FinÉ = PNP_CierreTotal()
            End If
            If FinÉ = False Then PNPCancelDocFiscal() : PFNerror = True : Return False

            ' PFNerror was reset after the item loop. If anything sets it between that reset and
            ' here, the method returns False even when both closes reported success.
            If PFNerror = False Then Return True Else Return False
        Catch ex As Exception
            ' Cancels the document, sets PFNerror, shows the message and returns False.
            PNPCancelDocFiscal()
            PFNerror = True
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Return False
        End Try
    End Function
End Class
