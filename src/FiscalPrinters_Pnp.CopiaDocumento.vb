' Prints a copy of a sale document as plain text lines, which can be an invoice, a credit note or
' a debit note. The header, customer block, item lines from a grid, totals and payment footer are
' all laid out to a caller-given line width. The function opens a document with PNPAbrirDNF and
' sends each line through PNPTextoNF. It ends with PNPCerrarDNF, and calls PNPCancelDoc if closing
' fails or any step throws. Option Strict Off lets the late-bound grid cell values be compared and
' concatenated as strings and numbers without explicit casts.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO.Ports
Imports System.Text

Partial Public Class FiscalPrinters_Pnp


      ''' <summary>
      ''' Returns True only when the document opened, every line was sent and the close succeeded.
      ''' itipo picks the header: 0 for invoice, 1 for credit note, any other value for debit note.
      ''' isizes is the line width in characters, and values above 77 switch to the single-line wide
      ''' layouts. Mipago and NmontoIGTF are taken but not read here.
      ''' </summary>
      Friend Function PNPCopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, _
                             ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, _
                             ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, _
                             ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, _
                             ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal Mipago As Double, _
                             ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, _
                             ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short, ByVal itipo As Short, _
                             ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim dd As Double
        Dim ret1 As Boolean = False
        Dim Grilla As DataGridView = Obji

        Dim adding_total As Double

        Dim Strin As String

        Dim StrText As StringBuilder = New StringBuilder

        ' If opening fails the function returns at once, and no cancel is attempted because no
        ' document was started.
        ret1 = PNPAbrirDNF()
        If ret1 = False Then
            Return False
        End If

        Try

            ' Centring divides the spare width by 2 as a Double, which is then rounded to an
            ' Integer for Space. With isizes 40, (40 - 6) / 2 gives 17 spaces. With isizes 41,
            ' 17.5 rounds to 18.
            PNPTextoNF(Space((isizes - "SENIAT".Length) / 2) + "SENIAT")
            PNPTextoNF(Space((isizes - RifEmpresa.ToString.Length) / 2) + RifEmpresa.ToString)
            ' The company name and address are cut to isizes before being centred, so the padding
            ' count is never negative.
            PNPTextoNF(Space((isizes - Microsoft.VisualBasic.Left(NombreEmpresa.ToString, isizes).Length) / 2) + Microsoft.VisualBasic.Left(NombreEmpresa.ToString, isizes))
            PNPTextoNF(Space((isizes - Microsoft.VisualBasic.Left(DirEmpresa.ToString, isizes).Length) / 2) + Microsoft.VisualBasic.Left(DirEmpresa.ToString, isizes))

            PNPTextoNF(Space((isizes - Microsoft.VisualBasic.Left(TelEmpresa.ToString, isizes).Length) / 2) + Microsoft.VisualBasic.Left(TelEmpresa.ToString, isizes))
            PNPTextoNF(" ")

            If itipo = 0 Then
                'FACTURA
                PNPTextoNF("FACTURA: " + Space((isizes - 17)) + Format(nrft, "00000000"))
                PNPTextoNF("FECHA: " + FechaEmite)
            Else
                If itipo = 1 Then
                    'NOTA DE CREDITO
                    PNPTextoNF("NOTA DE CREDITO " + Space((isizes - 24)) + Format(nrft, "00000000"))
                    PNPTextoNF("FECHA: " + FechaEmite)
                    ' Wide paper fits the affected invoice, its date and the printer serial on one
                    ' truncated line. Narrower widths give each of the three its own line.
                    If isizes > 77 Then
                        PNPTextoNF(Microsoft.VisualBasic.Left("FACT. AFECT: " + nota1 + " DE FECHA: " + nota2 + " SERIAL IMPR: " + serialprt1, isizes))

                    Else
                        PNPTextoNF(Microsoft.VisualBasic.Left("FACTURA AFECTADA: " + nota1, isizes))
                        PNPTextoNF(Microsoft.VisualBasic.Left("DE FECHA: " + nota2, isizes))
                        PNPTextoNF(Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " + serialprt1, isizes))
                    End If
                Else
                    'NOTA DE DEBITO
                    PNPTextoNF("NOTA DE DEBITO: " + Space((isizes - 24)) + Format(nrft, "00000000"))
                    PNPTextoNF("FECHA: " + FechaEmite)
                    If isizes > 77 Then
                        PNPTextoNF(Microsoft.VisualBasic.Left("FACT. AFECT: " + nota1 + " DE FECHA: " + nota2 + " SERIAL IMPR: " + serialprt1, isizes))

                    Else
                        PNPTextoNF(Microsoft.VisualBasic.Left("FACTURA AFECTADA: " + nota1, isizes))
                        PNPTextoNF(Microsoft.VisualBasic.Left("DE FECHA: " + nota2, isizes))
                        PNPTextoNF(Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " + serialprt1, isizes))
                    End If
                End If

            End If

            If clinti <> vbNullString Then
               ' "CLIENTE: " takes 9 columns, so the first isizes - 9 characters of the name fill
               ' the line. Any rest goes on the next line, upper-cased, and anything past the
               ' following isizes characters is dropped.
               PNPTextoNF("CLIENTE: " + Microsoft.VisualBasic.Left(clinti, isizes - 9))
            End If
            If clinti <> vbNullString And clinti.Length > isizes - 9 Then

                PNPTextoNF(Mid(UCase(clinti), (isizes - 9) + 1, isizes))
            End If

            If cii <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left(IDpais.ToString + ": " + cii, isizes))
            If diri <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left(diri, isizes))
            ' The address wraps onto at most one extra line, and text beyond twice the width is
            ' not printed.
            If diri <> vbNullString And diri.Length > isizes Then
                PNPTextoNF(Mid(diri, isizes + 1, isizes))
            End If
            If tili <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Tlf: " + tili, isizes))
            Dim olinep As String = ""

      ' The order number part is capped at 19 characters plus two spaces. That leaves isizes - 21
      ' for the seller text, which is printed only when the seller name is longer than 2
      ' characters.
      olinep = Microsoft.VisualBasic.Left("Pedido: " + CStr(PedNum), 19) + "  "
      If vendedor.Length > 2 Then
          olinep = olinep + Microsoft.VisualBasic.Left("Vend: " + vendedor, isizes - 21)
      End If
      PNPTextoNF(olinep)
      ' On narrow paper the guarantee letter and patient block are printed before the items, and
      ' on wide paper after them. When isizes is exactly 77 neither block runs.
      If isizes < 77 Then
                If cartaAval <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Carta Aval #: " + cartaAval.ToUpper + " De Fecha: " + cartafecha, isizes))
                If cpaciente <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Paciente: " + cpaciente, isizes))
                If ciipaciente <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left(IDpais.ToString + ": " + ciipaciente + " Historia: " + chistoria, isizes))
                If cintervencion <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Intervencion: " + cintervencion, isizes))
            End If
            If Cond_pago = True Then
                PNPTextoNF(Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " + FechaVence, isizes))
            Else
                PNPTextoNF("VENTA DE CONTADO")
            End If
            PNPTextoNF(StrDup(isizes, "-"))

            Dim ix As Integer
            ' Grid columns used are: 0 quantity, 1 product code, 2 name, 4 line total (over the
            ' quantity, the unit price), 5 tax name, 10 serials joined by "#".
            For ix = 0 To Grilla.Rows.Count - 1
                ' Column 5 is matched against the tax names from DevTaxNameSTR. Index 0 and any
                ' unmatched name count as exempt. Only the "(E)" or non-exempt result matters
                ' below, where it becomes the (E) or (G) tag.
                If Grilla.Item(5, ix).Value = DevTaxNameSTR(0) Then
                    Strin = "(E)"
                ElseIf Grilla.Item(5, ix).Value = DevTaxNameSTR(1) Then
                    Strin = Iva1 & "%"
                ElseIf Grilla.Item(5, ix).Value = DevTaxNameSTR(2) Then
                    Strin = Iva2 & "%"
                ElseIf Grilla.Item(5, ix).Value = DevTaxNameSTR(3) Then
                    Strin = Iva3 & "%"
                Else
                    Strin = "(E)"
                End If

                ' The unit price is rebuilt by dividing the line total by the quantity, then
                ' multiplied back to get the amount printed. For example, a total of 30 with
                ' quantity 3 gives 10 and 30. A zero quantity gives a non-finite Double rather
                ' than an error, but that row takes the name-only branch, so the value is never
                ' printed.
                dd = CDbl(Grilla.Item(4, ix).Value) / CDbl(Grilla.Item(0, ix).Value)
                adding_total = dd * CDbl(Grilla.Item(0, ix).Value)

                Dim ProdNAme As String
                ProdNAme = Grilla.Item(2, ix).Value
                ' When Fis1 is set, the product code is prefixed to the name with a dash.
                If Fis1 = True Then  'Identificador del Producto
                    ProdNAme = Grilla.Item(1, ix).Value.ToString + "-" + Grilla.Item(2, ix).Value
                End If

                Dim cTipo As String

                cTipo = "(G)"
                If Strin = "(E)" Then cTipo = "(E)"

                ' Rows with zero or negative quantity print only the name, with no price or tax
                ' tag.
                If CDbl(Grilla.Item(0, ix).Value) <= 0 Then
                    PNPTextoNF(Microsoft.VisualBasic.Left(ProdNAme, isizes))
                Else
                    If isizes > 77 Then
                        ' The wide item line is 9 + 1 + 38 + 1 + 3 + 1 + 13 + 1 + 13 = 80 columns:
                        ' right-aligned quantity, padded name, tag, unit price and line amount.
                        PNPTextoNF(Microsoft.VisualBasic.Right(Space(9) + My_Formati(CDbl(Grilla.Item(0, ix).Value), 3, 0), 9) + " " + Microsoft.VisualBasic.Left(ProdNAme.ToUpper + Space(38), 38) _
                            + " " + cTipo + " " + Microsoft.VisualBasic.Right(Space(13) + Format(dd, "#,##0.00"), 13) + " " + Microsoft.VisualBasic.Right(Space(13) + Format(adding_total, "#,##0.00"), 13))
                    Else
                        If CDbl(Grilla.Item(0, ix).Value) = 1 Then
                            ' For quantity 1, the name field of isizes - 22, the tag with its two
                            ' spaces and the 17-column amount add up to exactly isizes.
                            PNPTextoNF(Microsoft.VisualBasic.Left(ProdNAme + Space(isizes), isizes - 22) + " " + cTipo + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(CDbl(Grilla.Item(4, ix).Value), "#,##0.00"), 17))
                        Else
                            ' Other quantities take two lines, "qty x unit price" and then the
                            ' name with its tag, truncated to isizes - 4.
                            PNPTextoNF(My_Formati(CDbl(Grilla.Item(0, ix).Value), 3, 0) + " x " + Mone.ToString + Format(dd, "#,##0.00"))
                            PNPTextoNF(Microsoft.VisualBasic.Left(ProdNAme, isizes - 4) + " " + cTipo)
                        End If
                    End If
                End If

                'Serial Producto
                If Trim(CStr(Grilla.Item(10, ix).Value)) <> vbNullString And PREPARAsERIAL = False Then
                    ' The serials in column 10 are separated by "#", and each is printed on its
                    ' own "S/N:" line. This is skipped when PREPARAsERIAL is True.
                    Dim strres = Microsoft.VisualBasic.Split(CStr(Grilla.Item(10, ix).Value), "#")
                    For a = LBound(strres) To UBound(strres)
                        PNPTextoNF(Microsoft.VisualBasic.Left("S/N: " + strres(a), isizes))
                    Next
                End If

            Next

            If isizes > 77 Then

                If cartaAval <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Carta Aval #: " + cartaAval.ToUpper + " De Fecha: " + cartafecha, isizes))
                If cpaciente <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Paciente: " + cpaciente, isizes))
                If ciipaciente <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left(IDpais.ToString + ": " + ciipaciente + " Historia: " + chistoria, isizes))
                If cintervencion <> vbNullString Then PNPTextoNF(Microsoft.VisualBasic.Left("Intervencion: " + cintervencion, isizes))

            End If

            PNPTextoNF(StrDup(isizes, "-"))
            ' Each total line is a label padded then cut to isizes - 18, a space, and a 17-column
            ' right-aligned amount with the currency prefix, so it fills isizes.
            PNPTextoNF(Microsoft.VisualBasic.Left("SUBTTL " + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(SubTotal, "#,##0.00"), 17))
            PNPTextoNF(StrDup(isizes, "-"))
            If prdes > 0 Then

                Dim txt1 As String
                ' The percentage is shown with two integer digits, so 5 prints as "05.00".
                txt1 = Format(CDbl(prdes), "00.00")
                PNPTextoNF(Microsoft.VisualBasic.Left("DESCUENTO " + txt1 + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(Tot_Desc, "#,##0.00"), 17))
            End If
            If prRec > 0 Then
                Dim txt2 As String
                txt2 = Format(CDbl(prRec), "00.00")
                PNPTextoNF(Microsoft.VisualBasic.Left("RECARGO " + txt2 + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(Tot_Recargo, "#,##0.00"), 17))
            End If

            ' The exempt total and each tax base/tax pair print only when the base is positive.
            ' The tax amount is printed next to its base even if it is zero.
            If be > 0 Then
                PNPTextoNF(Microsoft.VisualBasic.Left("TOTAL EXENTO " + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(be, "#,##0.00"), 17))
            End If

            If b1 > 0 Then
                PNPTextoNF(Microsoft.VisualBasic.Left("BI G (" + Format(Iva1, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(b1, "#,##0.00"), 17))
                PNPTextoNF(Microsoft.VisualBasic.Left("IVA G (" + Format(Iva1, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(i1, "#,##0.00"), 17))
            End If

            If b2 > 0 Then
                PNPTextoNF(Microsoft.VisualBasic.Left("BI G (" + Format(Iva2, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(b2, "#,##0.00"), 17))
                PNPTextoNF(Microsoft.VisualBasic.Left("IVA G (" + Format(Iva2, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                PNPTextoNF(Microsoft.VisualBasic.Left("BI G (" + Format(Iva3, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(b3, "#,##0.00"), 17))
                PNPTextoNF(Microsoft.VisualBasic.Left("IVA G (" + Format(Iva3, "00.00") + "%)" + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(i3, "#,##0.00"), 17))
            End If
            PNPTextoNF(StrDup(isizes, "-"))

            PNPTextoNF(Microsoft.VisualBasic.Left("TOTAL " + Space(isizes), isizes - 18) + " " + Microsoft.VisualBasic.Right(Space(17) + Mone.ToString + Format(MontoApagar, "#,##0.00"), 17))
            PNPTextoNF(StrDup(isizes, "-"))

            ' Credit sales print a fixed label instead of the payment detail text, and the free
            ' message always follows.
            If Cond_pago = True Then
                PNPTextoNF("VENTA CREDITO")
            Else
                PNPTextoNF(det_Pago)
            End If
            PNPTextoNF(mensajeNuevo)

            ' A failed close cancels the open document so the printer is not left mid-document,
            ' and the function reports False.
            ret1 = PNPCerrarDNF()
            If ret1 = False Then
                PNPCancelDoc()
                Return False
            End If

            Return True


        Catch ex As Exception
            ' Any exception while building or sending lines shows a message box, cancels the
            ' document and returns False. The caller gets no exception detail.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            PNPCancelDoc()
            Return False

        End Try


    End Function

End Class
