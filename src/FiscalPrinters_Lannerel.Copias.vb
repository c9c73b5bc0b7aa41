' Prints a non-fiscal "COPIA" reproduction of an invoice, credit note or debit note on a Lannerel
' printer, and builds item codes for that printer. The printing method takes the invoice lines
' from a DataGridView along with totals and customer data. It runs the printer calls in a fixed
' order: init, cancel a pending transaction if the status says so, send the header, open the
' document, send one text line per call, close the document, then close the port. Every text line
' is padded or cut to the column width passed as isizes. StaInf is a separate holder of a command,
' a code and two data values.
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Partial Public Class FiscalPrinters_Lannerel
   

    ''' <summary>
    ''' Returns True only when LANNEREL_CloseDocNofiscal succeeds. If the header or the document
    ''' open fails, the port is closed and False is returned before any line is sent. Any exception
    ''' shows a message box, calls LANNEREL_CancelTR and returns False.
    ''' </summary>
    Friend Function LANNEREL_CopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, _
                        ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, _
                        ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, _
                        ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados As Double(), ByVal MontosPagadosDet As String(), _
                        ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal B5 As Double, ByVal be As Double, _
                        ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short, ByVal itipo As Short, ByVal nota1 As String, _
                        ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' Runs before any status check or document call, so the printer calls below rely on it
        ' having been done first.
        LANNEREL_Iniciopts()
        Dim G As DataGridView
        G = Obji
        Dim desproD As Double
        Dim montoD As Double
        Dim montobsD As Double
        Dim resultado As Boolean = False
        ' A true status makes LANNEREL_CancelTR run before the header is sent.
        If LANNEREL_GetReadStatus() = True Then
            LANNEREL_CancelTR()
        End If
        Try
            ' The header must be sent before the document is opened, and the open must happen
            ' before any item line.
            resultado = LANNEREL_HeaderDocNofiscal()
            If resultado = False Then
                LANNEREL_Closeport()
                Return False
            End If
            resultado = LANNEREL_OpenDocNofiscal("COPIA")
            If resultado = False Then
                LANNEREL_Closeport()
                Return False
            End If
            ' "CLIENTE: " is 9 characters, so cutting the name to isizes - 9 keeps the line within
            ' isizes. In VB, comparing a string with Nothing also treats "" as Nothing, so empty
            ' fields are skipped here and below.
            If clinti <> Nothing Then LANNEREL_SendItemDocNofiscal("", "CLIENTE: " & Microsoft.VisualBasic.Left(clinti, isizes - 9))
            'SE AGREGAN LAS LINEAS PARA IMPRIMIR EL NOMBRE COMPLETO DEL CLIENTE
            If clinti <> Nothing AndAlso clinti.Length > (isizes - 9) Then
                ' Prints the rest of a long name in upper case. For example, with isizes 40 and a
                ' 45-character name, characters 1 to 31 go on the first line and 32 to 45 go here.
                LANNEREL_SendItemDocNofiscal("", Mid(UCase(clinti), (isizes - 9) + 1, isizes))
            End If
            If cii <> Nothing Then LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(ModMain.IDpais.ToString & ": " & cii, isizes))
            If diri <> Nothing Then LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(diri, isizes))
            'SE AGREGAN LAS LINEAS PARA IMPRIMIR EL SEGUNDO RENGLON DE LA DIRECCION DEL CLIENTE
            If diri <> Nothing AndAlso diri.Length > isizes Then
                ' Prints the second stretch of the address, from character isizes + 1 for up to
                ' isizes characters. Anything past 2 × isizes is not printed.
                LANNEREL_SendItemDocNofiscal("", Mid(diri, isizes + 1, isizes))
            End If

            If tili <> Nothing Then LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("Tlf: " & tili, isizes))
            Dim rrf As String = ""
            ' The order part is capped at 19 characters plus 2 spaces, so the seller part gets
            ' isizes - 21 and the line stays within isizes.
            rrf = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then
                rrf = rrf & Microsoft.VisualBasic.Left("Vend: " & vendedor, isizes - 21)
            End If
            LANNEREL_SendItemDocNofiscal("", rrf)
            rrf = ""
            If CajasBul <> Nothing Then
                ' The same rule applies here: 15 characters plus 2 spaces leave isizes - 17 for
                ' the transport text.
                rrf = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & "  "
            End If
            If Transporte <> "" Then
                rrf = rrf & Microsoft.VisualBasic.Left("Transp: " & Transporte, isizes - 17)
            End If
            ' Skips the line when neither bundles nor transport was added, since rrf is then still
            ' empty.
            If rrf.Length > 1 Then
                LANNEREL_SendItemDocNofiscal("", rrf)
            End If
            If Cond_pago = True Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                LANNEREL_SendItemDocNofiscal("", "VENTA DE CONTADO")
            End If
            If itipo = 0 Then
                ' "FACTURA: " (9) + isizes - 17 spaces + an 8-digit number totals isizes, which
                ' right-aligns the number. The credit and debit headers use 16-character labels
                ' with isizes - 24 spaces for the same result.
                LANNEREL_SendItemDocNofiscal("", "FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"))
                LANNEREL_SendItemDocNofiscal("", "FECHA: " & FechaEmite)
            ElseIf itipo = 1 Then
                LANNEREL_SendItemDocNofiscal("", "NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000"))
                LANNEREL_SendItemDocNofiscal("", "FECHA: " & FechaEmite)
                ' Wide printers (more than 77 columns) show the affected invoice, its date and the
                ' printer serial on one line. Narrower ones use three lines.
                If isizes > 77 Then
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes))
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes))
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            Else
                LANNEREL_SendItemDocNofiscal("", "NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000"))
                LANNEREL_SendItemDocNofiscal("", "FECHA: " & FechaEmite)
                If isizes > 77 Then
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes))
                Else
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes))
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes))
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes))
                End If
            End If
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))

            Dim f As Integer
            Dim eval As String
            Dim Tivas As String
            ' Grid columns used per row: 0 quantity, 1 code, 2 description, 3 unit price, 5 tax
            ' name, 7 warranty, 10 serials, 16 discount %, 18 and 19 lot.
            For f = 0 To G.Rows.Count() - 1
                ' Maps the row's tax name to the label printed on the line. A name that matches
                ' none of DevTaxNameSTR(0) to (5) is shown as exempt.
                If G.Item(5, f).Value = DevTaxNameSTR(0) Then
                    Tivas = "(E)"
                ElseIf G.Item(5, f).Value = DevTaxNameSTR(1) Then
                    Tivas = Iva1 & "%"
                ElseIf G.Item(5, f).Value = DevTaxNameSTR(2) Then
                    Tivas = Iva2 & "%"
                ElseIf G.Item(5, f).Value = DevTaxNameSTR(3) Then
                    Tivas = Iva3 & "%"
                ElseIf G.Item(5, f).Value = DevTaxNameSTR(4) Then
                    Tivas = 0 & "%"
                ElseIf G.Item(5, f).Value = DevTaxNameSTR(5) Then
                    Tivas = "P"
                Else
                    Tivas = "(E)"
                End If
                If IsNumeric(G.Item(16, f).Value) Then
                    desproD = CDbl(G.Item(16, f).Value)
                Else
                    desproD = 0
                End If
                ' Applies the per-line discount to the unit price, then multiplies by quantity.
                ' For example, a price of 100 with a 10% discount gives 90, and a quantity of 3
                ' gives a line amount of 270.
                montobsD = CDbl(G.Item(3, f).Value) - ((CDbl(G.Item(3, f).Value) * desproD) / 100)
                montoD = CDbl(montobsD * CDbl(G.Item(0, f).Value))
                eval = CStr(G.Item(2, f).Value)
                If Fis1 = True Then eval = G.Item(1, f).Value.ToString & "-" & G.Item(2, f).Value
                Dim codigogr As String = "(G)"
                ' Every non-exempt rate, including "P", is marked "(G)".
                If Tivas = "(E)" Then codigogr = "(E)"
                ' A zero or negative quantity prints only the description, with no amounts.
                If CDbl(G.Item(0, f).Value) <= 0 Then
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(eval, isizes))
                Else
                    If isizes > 77 Then
                        ' The wide layout is 9 (qty) + 1 + (isizes - 44) for the description + 1 +
                        ' 3 (tax mark) + 1 + 14 (unit) + 1 + 14 (amount), which adds up to exactly
                        ' isizes.
                        LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Right(Space(9) & My_Formati(G.Item(0, f).Value, 3), 9) & " " & _
                                                          Microsoft.VisualBasic.Left((eval).ToUpper() & Space((isizes - 44)), (isizes - 44)) & " " & _
                                                       codigogr & " " & Microsoft.VisualBasic.Right(Space(14) & Format(montobsD, "#,##0.00"), 14) & " " & _
                                                       Microsoft.VisualBasic.Right(Space(14) & Format(montoD, "#,##0.00"), 14))
                    Else
                        ' On narrow printers a quantity of exactly 1 takes one line with the unit
                        ' price: isizes - 22 + 1 + 3 + 1 + 17 = isizes. Any other quantity first
                        ' prints "qty x price" and then the description with the line total.
                        If CDbl(G.Item(0, f).Value) = 1.0 Then
                            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(eval & Space(isizes), isizes - 22) & " " & codigogr & " " & _
                                                       Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(montobsD, "#,##0.00"), 17))
                        Else
                            LANNEREL_SendItemDocNofiscal("", My_Formati(G.Item(0, f).Value, 3) & " x " & Mone.ToString & Format(montobsD, "#,##0.00"))
                            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(eval & Space(isizes), isizes - 22) & " " & codigogr & " " & _
                                                       Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(montoD, "#,##0.00"), 17))
                        End If
                    End If
                End If
                ' The lot line prints only when Fis7 is on and both lot columns hold text.
                If Fis7 = True And CStr(G.Item(18, f).Value) <> "" And CStr(G.Item(19, f).Value) <> "" Then
                    Dim gs As String = "Lote # " & G.Item(18, f).Value & "-" & G.Item(19, f).Value
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(gs, isizes))
                End If

                If Fis2 = True And G.Item(7, f).Value <> Nothing Then
                    LANNEREL_SendItemDocNofiscal("", "Garantia: " & Microsoft.VisualBasic.Left(G.Item(7, f).Value, isizes))
                End If
                If desproD > 0 Then
                    LANNEREL_SendItemDocNofiscal("", "Descuento en Producto " & desproD & "% ")
                End If
                ' Serials are printed only when PREPARAsERIAL is False and column 10 is not blank.
                If Trim(G.Item(10, f).Value) <> Nothing And PREPARAsERIAL = False Then

                    ' Serials are stored in one cell separated by "#". For example, "A1#B2" prints
                    ' two S/N lines.
                    Dim series() As String = Split(G.Item(10, f).Value, "#")

                    For y As Integer = LBound(series) To UBound(series)
                        LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("S/N: " & series(y), isizes))
                    Next
                End If
            Next
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            ' All total lines share one layout: a label cut to isizes - 18, a space, and an amount
            ' right-aligned in 17 columns with the Mone prefix.
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17))
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            If prdes > 0 Then
                ' Formats the percentage with two integer digits, so 5 prints as "05.00".
                Dim prdess As String = Format(prdes, "00.00")
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("DESCUENTO " & prdess & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17))
            End If

            If prRec > 0 Then
                Dim prdess As String = Format(prRec, "00.00")
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("RECARGO " & prdess & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17))
            End If
            If be > 0 Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17))
            End If

            ' Each VAT rate prints its base and tax pair only when that base is positive. The
            ' printed percentage comes from Iva1, Iva2 or Iva3, not from the amounts.
            If b1 > 0 Then
                Dim prdess As String = Format(Iva1, "00.00")
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("BI G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b1, "#,##0.00"), 17))
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("IVA G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i1, "#,##0.00"), 17))
            End If
            If b2 > 0 Then
                Dim prdess As String = Format(Iva2, "00.00")
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("BI G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b2, "#,##0.00"), 17))
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("IVA G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                Dim prdess As String = Format(Iva3, "00.00")
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("BI G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b3, "#,##0.00"), 17))
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("IVA G (" & prdess & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i3, "#,##0.00"), 17))
            End If
            If B5 > 0 Then
                ' The DevTaxNameSTR(5) base prints without a tax line.
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("BI " & DevTaxNameSTR(5) & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(B5, "#,##0.00"), 17))
            End If
            'CÁLCULO Y DISPONIBILIDAD DE IGTF
            If NmontoIGTF > 0 Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("BI IGTF 3%" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(NmontoIGTF, "#,##0.00"), 17))
                ' The tax amount is not passed in. It is worked out from the IGTF base by
                ' ModMain.DevCalculoTotalIGTF.
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("IGTF 03%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(ModMain.DevCalculoTotalIGTF(NmontoIGTF), "#,##0.00"), 17))
            End If
            'CÁLCULO Y DISPONIBILIDAD DE IGTF
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))

            Dim TOT As String = "800"
            LANNEREL_SendItemDocNofiscal("", TOT & Microsoft.VisualBasic.Left("T*TAL " & Space(isizes), isizes - 19) & "  " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(MontoApagar, "#,##0.00"), 17))
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            ' Credit sales print a fixed text in place of the payment detail in det_Pago.
            If Cond_pago = True Then
                LANNEREL_SendItemDocNofiscal("", "VENTA CREDITO")
            Else
                LANNEREL_SendItemDocNofiscal("", det_Pago.ToUpper())
            End If
            LANNEREL_SendItemDocNofiscal("", mensajeNuevo)
            ' If closing fails, the status is read again but the method still returns False. The
            ' port is closed in both cases.
            resultado = LANNEREL_CloseDocNofiscal("   ")
            Dim sResult As Boolean = False
            If resultado = False Then
                Dim status As Boolean = LANNEREL_GetReadStatus()
                sResult = False
            Else
                sResult = True
            End If
            LANNEREL_Closeport()
            Return sResult
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", vbCritical, "Error al imprimir")
            LANNEREL_CancelTR()
            Return False
        End Try
    End Function


    'codigo de particiones
    Private Function PrepareCodeClic(ByVal ecode As String, ByVal lacant As String, ByVal elpedid As String, ByVal elitem As Integer) As String
        ' Builds a code from ecode according to the mode in CodPartfis (1 to 5). Any other value
        ' returns an empty string. For example, mode 2 with "AB" and quantity "1,234.50" gives
        ' "AB123450", and mode 3 with order "77" and item 2 gives "AB772".
        Dim res As String = ""
        ' Seeds Rnd from the system timer, so the random modes 4 and 5 differ between calls.
        Randomize()
        If CodPartfis = 1 Then
            res = ecode
        ElseIf CodPartfis = 2 Then
            res = ecode & Replace(Replace(lacant, ",", ""), ".", "")
        ElseIf CodPartfis = 3 Then
            res = ecode & elpedid & elitem
        ElseIf CodPartfis = 4 Then
            Dim randomic As String  'aleatorio de 5 digitos
            ' Rnd is in [0, 1), so the number is scaled to 0 to 9999 and zero-padded to 5 digits.
            randomic = Format(Val(10000 * Rnd()), "00000")
            res = ecode & elpedid & elitem & randomic
        ElseIf CodPartfis = 5 Then
            Dim randomic As String  'aleatorio de 6 digitos
            ' Mode 5 leaves out the order and pads a number scaled by 100000 to 6 digits.
            randomic = Format(Val(100000 * Rnd()), "000000")
            res = ecode & elitem & randomic
        End If
        Return res
    End Function

End Class

''' <summary>
''' Holds four auto-properties: a command string, an integer code, a string value and an integer
''' value. It has no behaviour of its own.
''' </summary>
Public Class StaInf
    Public Property cmd As String
    Public Property code As Integer
    Public Property dataS As String
    Public Property dataD As Integer
End Class
