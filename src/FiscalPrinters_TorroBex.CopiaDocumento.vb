' Prints a non-fiscal copy of an invoice, credit note or debit note on the fiscal printer, laid
' out for a line width given in characters. RIGAbrirDNF opens the document first, then every
' printed line goes through RIGTextoNF: centred company header, document title and client data,
' one or more lines per grid row, the totals block, the payment line and a closing message.
' RIGCerrarDNF closes the document. If closing fails or any step throws, RIGCancelDoc is called
' and the function returns False.
Imports System.IO.Ports
Imports Vmax.POS.Com
Imports DFiscalCOM
Imports DTPDFiscalCOM
Imports VmaxComVe
Imports System.Runtime.InteropServices.Marshal


Partial Public Class FiscalPrinters_TorroBex

    ''' <summary>
    ''' isizes is the printable width, and layouts wider than 77 characters use a single-line item
    ''' format. itipo 0 prints an invoice, 1 a credit note, and any other value a debit note. Obji
    ''' is expected to be the item DataGridView.
    ''' </summary>
    Friend Function RIGCopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, _
                                 ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, _
                                 ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, _
                                 ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, _
                                 ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, _
                                 ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, _
                                 ByVal ciipaciente As String, ByVal cpaciente As String, _
                                 ByVal chistoria As String, ByVal cintervencion As String, _
                                 ByVal Mipago As Double, _
                                 ByVal mensajeNuevo As String, _
                                 ByVal PedNum As Integer, _
                                 ByVal b1 As Double, _
                                 ByVal b2 As Double, _
                                 ByVal b3 As Double, _
                                 ByVal b5 As Double, ByVal be As Double, _
                                 ByVal i1 As Double, _
                                 ByVal i2 As Double, _
                                 ByVal i3 As Double, _
                                 ByVal isizes As Short, _
                                 ByVal itipo As Short, _
                                 ByVal nota1 As String, _
                                 ByVal nota2 As String, _
                                 ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' The implicit cast runs before the document is opened, so an object that is not a grid
        ' fails before anything is printed.
        Dim i As DataGridView = Obji
        Dim row1 As New System.Text.StringBuilder
        Dim RetVal As Boolean

        RetVal = False
        ' If opening fails nothing is open, so the function returns without cancelling.
        RetVal = RIGAbrirDNF()
        If RetVal = False Then
            Return False
        End If
        Try


            ' Centring pads with half the spare width, rounded by CInt. For example, width 40 and
            ' "SENIAT" (6 characters) gives 17 spaces. The name, address and phone lines are cut
            ' to isizes first, so their padding is never negative.
            RIGTextoNF(Space(CInt((isizes - "SENIAT".Length) / 2)) & "SENIAT")
            RIGTextoNF(Space(CInt((isizes - RifEmpresa.ToString.Length) / 2)) & RifEmpresa.ToString)
            RIGTextoNF(Space(CInt((isizes - Left(NombreEmpresa.ToString, isizes).Length) / 2)) & Left(NombreEmpresa.ToString, isizes))
            RIGTextoNF(Space(CInt((isizes - Left(DirEmpresa.ToString, isizes).Length) / 2)) & Left(DirEmpresa.ToString, isizes))
            RIGTextoNF(Space(CInt((isizes - Left(TelEmpresa.ToString, isizes).Length) / 2)) & Left(TelEmpresa.ToString, isizes))

            RIGTextoNF(" ")
            If itipo = 0 Then
                ' "FACTURA: " (9 characters), isizes-17 spaces and the 8-digit number add up to
                ' exactly isizes. At width 40 that is 23 spaces.
                RIGTextoNF("FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"))
                RIGTextoNF("FECHA: " & FechaEmite)
            ElseIf itipo = 1 Then
                ' The 16-character title plus isizes-24 spaces plus 8 digits again fills the line
                ' exactly. The debit-note title below has the same length.
                RIGTextoNF("NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000"))
                RIGTextoNF("FECHA: " & FechaEmite)
                ' On wide paper the affected-invoice reference fits on one line. Otherwise it is
                ' split into three lines, each cut to the width.
                If isizes > 77 Then
                    RIGTextoNF(Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    RIGTextoNF(Left("FACTURA AFECTADA: " & nota1, isizes))
                    RIGTextoNF(Left("DE FECHA: " & nota2, isizes))
                    RIGTextoNF(Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            Else
                RIGTextoNF("NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000"))
                RIGTextoNF("FECHA: " & FechaEmite)
                If isizes > 77 Then
                    RIGTextoNF(Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    RIGTextoNF(Left("FACTURA AFECTADA: " & nota1, isizes))
                    RIGTextoNF(Left("DE FECHA: " & nota2, isizes))
                    RIGTextoNF(Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            End If

            ' Comparing a string with Nothing in VB also treats an empty string as Nothing, so
            ' empty fields print nothing. The name gets isizes-9 characters after the 9-character
            ' label. The rest, uppercased, goes on one more line, and text beyond 2*isizes-9
            ' characters is dropped.
            If clinti <> Nothing Then RIGTextoNF("CLIENTE: " & Left(clinti, isizes - 9))
            If clinti <> Nothing AndAlso clinti.Length > isizes - 9 Then RIGTextoNF(Mid(UCase(clinti), (isizes - 9) + 1, isizes))
            If cii <> Nothing Then RIGTextoNF(Left(IVApais.ToString & ": " & cii, isizes))
            If diri <> Nothing Then RIGTextoNF(Left(diri, isizes))
            ' The address wraps onto a second line only. Anything past 2*isizes characters is not
            ' printed.
            If diri <> Nothing AndAlso diri.Length > isizes Then RIGTextoNF(Mid(diri, isizes + 1, isizes))
            If tili <> Nothing Then RIGTextoNF(Left("Tlf: " & tili, isizes))
            Dim ln12 As String = ""
            ' The order part is cut to 19 characters plus two spaces, 21 in all. The seller part
            ' is therefore limited to isizes-21 so the line stays within the width.
            ln12 = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then ln12 &= Left("Vend: " & vendedor, isizes - 21)
            RIGTextoNF(ln12)

            ln12 = ""
            If vendedor.Length > 2 Then
                ' This line and the optional lines after it are capped at 40 characters whatever
                ' isizes is.
                RIGTextoNF(Left("Vendedor: " & ReemP(vendedor), 40))
            End If
            If cartaAval <> Nothing Then RIGTextoNF(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 40))

            If cpaciente <> Nothing Then RIGTextoNF(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 40))
            ' Intervention and history are printed when the patient ID is present, not based on
            ' their own values.
            If ciipaciente <> Nothing Then RIGTextoNF(Left("Intervencion: " & cintervencion, 40))
            If ciipaciente <> Nothing Then RIGTextoNF(Left("Historia: " & chistoria, 40))
            If mensajeNuevo <> Nothing Then RIGTextoNF(Left(mensajeNuevo, 40))

            If MensajeEnFacturayNotas.ToString <> Nothing Then RIGTextoNF(Left(MensajeEnFacturayNotas.ToString, 40))

            If Cond_pago = True Then
                RIGTextoNF(Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                RIGTextoNF("VENTA DE CONTADO")
            End If

            RIGTextoNF(StrDup(isizes, "-"))

            ' Each grid row becomes one or more printed lines. Column 0 is the quantity, column 3
            ' the unit price, column 5 the tax name, column 10 the serial numbers and column 16 an
            ' optional line discount percentage.
            For fila = 0 To i.Rows.Count - 1
                Dim Mipo As String
                ' The tax name is matched against DevTaxNameSTR entries 0 to 3. A name that
                ' matches none of them is treated as exempt.
                If i.Item(5, fila).Value = DevTaxNameSTR(0) Then
                    Mipo = "(E)"
                ElseIf i.Item(5, fila).Value = DevTaxNameSTR(1) Then
                    Mipo = Iva1 & "%"
                ElseIf i.Item(5, fila).Value = DevTaxNameSTR(2) Then
                    Mipo = Iva2 & "%"
                ElseIf i.Item(5, fila).Value = DevTaxNameSTR(3) Then
                    Mipo = Iva3 & "%"
                Else
                    Mipo = "(E)"
                End If
                Dim NtDesc As Double = 0
                If IsNumeric(i.Item(16, fila).Value) Then NtDesc = i.Item(16, fila).Value

                Dim Tpxu As Double
                Dim Pxt As Double
                ' The unit price is reduced by the line discount. For example, price 100 with 10%
                ' gives Tpxu 90, and quantity 3 then gives Pxt 270.
                Tpxu = CDbl(i.Item(3, fila).Value) - (CDbl(i.Item(3, fila).Value) * NtDesc / 100)

                Pxt = Tpxu * CDbl(i.Item(0, fila).Value)

                Dim Cadena As String = i.Item(2, fila).Value
                If Fis1 Then Cadena = i.Item(1, fila).Value.ToString & "-" & i.Item(2, fila).Value
                Dim mx As String = "(G)"
                ' Only the exempt-or-taxed marker is printed. The rate text built in Mipo serves
                ' just this test.
                If Mipo = "(E)" Then mx = "(E)"

                ' A quantity of zero or less prints the description alone, with no amounts.
                If CDbl(i.Item(0, fila).Value) <= 0 Then
                    RIGTextoNF(Left(Cadena, isizes))
                Else

                    ' Wide layout: 9-character quantity, 38-character description, marker, and two
                    ' 13-character amounts, which comes to 80 characters.
                    If isizes > 77 Then
                        RIGTextoNF(Right(Space(9) & My_Formati(i.Item(0, fila).Value, 3, 0), 9) & " " & _
                                   Left(Cadena.ToUpper & Space(38), 38) & " " & _
                                   mx & " " & _
                                        Right(Space(13) & Format(Tpxu, "#,##0.00"), 13) & " " & _
                                   Right(Space(13) & Format(Pxt, "#,##0.00"), 13))
                    Else
                        ' A quantity of exactly 1 prints on one line. The amount comes from column
                        ' 4, not from Tpxu, and the fields (isizes-22, marker and 17) add up to
                        ' isizes. Other quantities print "qty x price" and then the description.
                        If CDbl(i.Item(0, fila).Value) = 1 Then
                            RIGTextoNF(Left(Cadena & Space(isizes), isizes - 22) & " " & mx & " " & Right(Space(17) & Mone.ToString & Format(CDbl(i.Item(4, fila).Value), "#,##0.00"), 17))
                        Else
                            RIGTextoNF(My_Formati(i.Item(0, fila).Value, 3, 0) & " x " & Mone.ToString & Format(Tpxu, "#,##0.00"))
                            RIGTextoNF(Left(Cadena, isizes - 4) & " " & mx)
                        End If
                    End If
                End If
                If NtDesc > 0 Then
                    RIGTextoNF("Descuento en Producto " & NtDesc & "% ")
                End If

                ' Serial numbers are separated by '#' and each one prints on its own line. They
                ' are not printed when PREPARAsERIAL is True.
                If Trim(i.Item(10, fila).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim NSerie() As String = Split(i.Item(10, fila).Value, "#")
                    For Ny = LBound(NSerie) To UBound(NSerie)
                        RIGTextoNF(Left("S/N: " & NSerie(Ny), isizes))
                    Next

                End If

            Next

            RIGTextoNF(StrDup(isizes, "-"))

            ' Each totals line is a label padded to isizes-18, a space and a 17-character
            ' right-aligned amount. At width 40 that is 22+1+17.
            RIGTextoNF(Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17))

            RIGTextoNF(StrDup(isizes, "-"))

            If prdes > 0 Then
                ' Format "00.00" shows 5 as "05.00".
                Dim NPR As String = Format((prdes), "00.00")
                RIGTextoNF(Left("DESCUENTO " & NPR & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17))

            End If
            If prRec > 0 Then
                Dim NPR As String = Format((prRec), "00.00")
                RIGTextoNF(Left("RECARGO " & NPR & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17))

            End If

            If be > 0 Then RIGTextoNF(Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17))


            ' A base and tax pair prints for each rate only when its base is positive. The i1 to
            ' i3 amounts are printed as passed in.
            If b1 > 0 Then
                RIGTextoNF(Left("BI G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b1, "#,##0.00"), 17))
                RIGTextoNF(Left("IVA G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i1, "#,##0.00"), 17))
            End If

            If b2 > 0 Then
                RIGTextoNF(Left("BI G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b2, "#,##0.00"), 17))
                RIGTextoNF(Left("IVA G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i2, "#,##0.00"), 17))
            End If

            If b3 > 0 Then
                RIGTextoNF(Left("BI G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b3, "#,##0.00"), 17))
                RIGTextoNF(Left("IVA G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i3, "#,##0.00"), 17))
            End If

            If b5 > 0 Then
                RIGTextoNF(Left("BI " & DevTaxNameSTR(5) & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b5, "#,##0.00"), 17))
            End If

            ' The IGTF base is printed as passed in, and the tax amount comes from
            ' DevCalculoTotalIGTF. The 3% in the label is fixed text.
            If NmontoIGTF > 0 Then
                RIGTextoNF(Left("BI IGTF 3%" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(NmontoIGTF, "#,##0.00"), 17))
                RIGTextoNF(Left("IGTF 3% " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(DevCalculoTotalIGTF(NmontoIGTF), "#,##0.00"), 17))
            End If

            RIGTextoNF(StrDup(isizes, "-"))

            RIGTextoNF(Left("TOTAL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(MontoApagar, "#,##0.00"), 17))

            RIGTextoNF(StrDup(isizes, "-"))

            If Cond_pago = True Then
                RIGTextoNF("VENTA CREDITO")
            Else
                ' For cash sales the payment detail string is printed as given, without clipping.
                RIGTextoNF(det_Pago)
            End If



            ' Unlike the earlier copy, this one is not cut to 40 characters.
            RIGTextoNF(mensajeNuevo)

            ' A failed close leaves the document open, so it is cancelled before returning False.
            RetVal = RIGCerrarDNF()

            If RetVal = False Then
                RIGCancelDoc()
                Return False
            End If


            Return True

        Catch ex As Exception
            ' Any exception, for example from a grid cell that cannot be converted, shows a
            ' message box, cancels the open document and returns False.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            RIGCancelDoc()
            Return False
        End Try

    End Function

End Class
