' Prints two non-fiscal documents on the fiscal printer through DTPDfiscal. One is a full copy of
' an invoice, credit note or debit note, built from a DataGridView of line items plus totals
' computed by the caller. The other is a raffle coupon, built from a single pipe-delimited string.
' Both methods follow the same order: QUO_Iniciopts, cancel any pending transaction when
' QUO_GetReadStatus reports True, take the carriage width when it is positive, open with AbrirDNF,
' print HeaderDocsPrint, send lines, close with CerrarDNF, then QUO_CerrarPuerto. A method returns
' True only when CerrarDNF answers zero. Exceptions show a message box, cancel the transaction,
' close the port and return False.
Imports MySql.Data.MySqlClient


Partial Public Class FiscalPrinters_IICorpEcrs

#Region "Imprimir en comandera USBLPT"


#Region "Con Impresora Fiscal"

#Region "REFERENCIAS FACTURAS"

#Region "FACTURA COPIA"


    ' <summary>
    ' Imprime documento TIPO COPIA de cualquier documento de la serie en una
    ' impresora CORE
    ' </summary>
    ' <returns>True si el documento se imprimio y cerro correctamente</returns>
    Friend Function QUO_CopiaFull(ByVal nrft As Integer, ByVal det_Pago As String,
                                  ByVal Obji As Object, ByVal SubTotal As Double,
                                  ByVal MontoApagar As Double,
                                  ByVal prdes As Double, ByVal Tot_Desc As Double,
                                  ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                  ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                                  ByVal diri As String, ByVal tili As String,
                                  ByVal FechaEmite As String, ByVal FechaVence As String,
                                  ByVal vendedor As String, ByVal cartaAval As String,
                                  ByVal cartafecha As String, ByVal ciipaciente As String,
                                  ByVal cpaciente As String,
                                  ByVal chistoria As String, ByVal cintervencion As String,
                                  ByVal Mipago As Double, ByVal mensajeNuevo As String,
                                  ByVal PedNum As Integer, ByVal b1 As Double,
                                  ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double,
                                  ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double,
                                  ByVal isizes As Short, ByVal itipo As Short, ByVal nota1 As String,
                                  ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        ' Unit price after this row's own percentage discount, recomputed for every grid row.
        Dim TempMontoLinea As Double

        Dim s_tasa As String

        ' Initialization runs before the status read, so any transaction still pending on the
        ' printer is cancelled before a new document is opened.
        QUO_Iniciopts()
        Dim dgvT As DataGridView
        ' Obji must hold a DataGridView; this conversion runs before the Try, so a wrong type
        ' raises out of the function instead of reaching the Catch.
        dgvT = Obji
        If QUO_GetReadStatus() = True Then
            QUO_CancelTR()
        End If
        Try

            ' Copia
            Dim Answer As Integer
            ' The isizes argument is only a fallback; a positive width from the printer replaces
            ' it, and every column calculation below is derived from isizes.
            Dim Ancho As Integer = Quo_AnchoCarro()
            If Ancho > 0 Then isizes = Ancho
            ' A nonzero answer is passed to QUO_StatusErroRCMD, and when that reports True the
            ' document is closed and opened again. Printing continues in either case.
            Answer = DTPDfiscal.AbrirDNF
            If Answer > 0 Then
                If QUO_StatusErroRCMD(Answer) = True Then
                    Call DTPDfiscal.CerrarDNF()
                    Answer = DTPDfiscal.AbrirDNF
                End If
            End If

            ' MANDAMOS ENCABEZADO
            HeaderDocsPrint(isizes)

            ' Only this first line's answer is checked. A nonzero answer closes the document and
            ' the port and returns False at once.
            Answer = DTPDfiscal.LineaDNF("COPIA", 0, 0, 0)
            If Answer > 0 Then
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                QUO_CopiaFull = False
                Exit Function
            End If

            'Cliente y RIF/id
            If clinti <> Nothing Then DTPDfiscal.LineaDNF("CLIENTE: " & Microsoft.VisualBasic.Left(clinti, isizes - 9), 0, 0, 0)
            ' Comparing a String with Nothing in VB is also True for "", so an empty name prints
            ' nothing. A name longer than isizes-9 continues on an uppercased second line. With
            ' isizes 40, the first line is "CLIENTE: " plus 31 characters, and the second starts
            ' at character 32; text past 2*isizes-9 is dropped.
            If clinti <> Nothing AndAlso clinti.Length > isizes - 9 Then DTPDfiscal.LineaDNF(Mid(UCase(clinti), isizes - 9 + 1, isizes), 0, 0, 0)
            If cii <> Nothing Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(IDpais.ToString & ": " & cii, isizes), 0, 0, 0)

            'MANDAR DIRECCION
            If diri <> Nothing Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(diri, isizes), 0, 0, 0)
            ' The address wraps to at most two lines, with characters isizes+1 through 2*isizes on
            ' the second; anything longer is dropped.
            If diri <> Nothing AndAlso diri.Length > isizes Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Mid(diri, isizes + 1, isizes), 0, 0, 0)
            'TELEFONO
            If tili <> Nothing Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tlf: " & tili, isizes), 0, 0, 0)

            'MANDAMOS NRO PEDIDO Y VENDEDOR
            Dim varcad As String = ""
            ' The order part is cut to 19 characters and followed by two spaces, so the vendor
            ' text starts at column 22 and is limited to isizes-21. This keeps the line within
            ' isizes. A vendor of two characters or fewer is omitted, and a Nothing vendedor
            ' raises inside the Try.
            varcad = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then
                varcad &= Microsoft.VisualBasic.Left("Vend: " & vendedor, isizes - 21)
            End If
            DTPDfiscal.LineaDNF(varcad, 0, 0, 0)
            varcad = ""
            If varcad.Length > 1 Then DTPDfiscal.LineaDNF(varcad, 0, 0, 0)

            If Cond_pago Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, isizes), 0, 0, 0)
            Else
                'CADENA FINAL 1 CONTADO
                DTPDfiscal.LineaDNF("VENTA DE CONTADO", 0, 0, 0)
            End If

            ' itipo 0 prints an invoice heading and 1 a credit note heading; any other value
            ' prints a debit note heading. The spacing right-aligns the 8-digit number. With
            ' isizes 40, "FACTURA: " (9) + 23 spaces + 8 digits = 40. The two note labels are 16
            ' characters, so 16 + (isizes-24) + 8 also equals isizes.
            If itipo = 0 Then
                DTPDfiscal.LineaDNF("FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"), 0, 0, 0)
                'fecha emision
                DTPDfiscal.LineaDNF("FECHA: " & FechaEmite, 0, 0, 0)
            ElseIf itipo = 1 Then
                'notas de credito
                DTPDfiscal.LineaDNF("NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000"), 0, 0, 0)
                DTPDfiscal.LineaDNF("FECHA: " & FechaEmite, 0, 0, 0)
                ' Carriages wider than 77 get the affected invoice, its date and the printer
                ' serial on one truncated line; narrower ones get three separate lines.
                If isizes > 77 Then
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes), 0, 0, 0)
                Else
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes), 0, 0, 0)
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes), 0, 0, 0)
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes), 0, 0, 0)
                End If
            Else
                DTPDfiscal.LineaDNF("NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000"), 0, 0, 0)
                DTPDfiscal.LineaDNF("FECHA: " & FechaEmite, 0, 0, 0)
                If isizes > 77 Then
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes), 0, 0, 0)
                Else
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes), 0, 0, 0)
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes), 0, 0, 0)
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes), 0, 0, 0)
                End If
            End If
            ' linea sep
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.StrDup(isizes, "-"), 0, 0, 0)
            Dim lin As Integer
            ' Grid columns used: 0 quantity, 1 prefix text, 2 description, 3 unit price, 5 tax
            ' name, 7 warranty, 10 serials, 16 discount percent, 18 and 19 lot parts.
            For lin = 0 To dgvT.Rows.Count - 1 'porque hay rows 0
                ' Column 5 is matched against DevTaxNameSTR(0) to (5). Entry 0 and any unmatched
                ' name give "(E)". Entries 1 to 3 give the current iva1 to iva3 rate with "%",
                ' entry 4 gives "0%" and entry 5 gives "P".
                If dgvT.Item(5, lin).Value = DevTaxNameSTR(0) Then
                    s_tasa = "(E)"
                ElseIf dgvT.Item(5, lin).Value = DevTaxNameSTR(1) Then
                    s_tasa = iva1 & "%"
                ElseIf dgvT.Item(5, lin).Value = DevTaxNameSTR(2) Then
                    s_tasa = iva2 & "%"
                ElseIf dgvT.Item(5, lin).Value = DevTaxNameSTR(3) Then
                    s_tasa = iva3 & "%"
                ElseIf dgvT.Item(5, lin).Value = DevTaxNameSTR(4) Then
                    s_tasa = 0 & "%"
                ElseIf dgvT.Item(5, lin).Value = DevTaxNameSTR(5) Then
                    s_tasa = "P"
                Else
                    s_tasa = "(E)"
                End If

                Dim descporProd As Double = 0.0
                ' A blank or non-numeric discount cell leaves the discount at zero.
                If IsNumeric(dgvT.Item(16, lin).Value) Then descporProd = dgvT.Item(16, lin).Value

                ' Example: price 100 with a 10% discount gives 90 per unit; quantity 3 makes
                ' TempMontoLineaTot 270.
                TempMontoLinea = CDbl(dgvT.Item(3, lin).Value) - ((CDbl(dgvT.Item(3, lin).Value) * descporProd) / 100)
                Dim TempMontoLineaTot As Double
                TempMontoLineaTot = TempMontoLinea * CDbl(dgvT.Item(0, lin).Value)

                Dim s1_des_prod As String = dgvT.Item(2, lin).Value
                ' When Fis1 is set, the description is prefixed with column 1 and a hyphen.
                If Fis1 Then
                    s1_des_prod = dgvT.Item(1, lin).Value.ToString & "-" & dgvT.Item(2, lin).Value
                End If

                ' Only two markers reach the paper: "(E)" for exempt rows and "(G)" for every
                ' other tax, so the rate text in s_tasa is never printed itself.
                Dim lineafis63 As String
                lineafis63 = "(G)"
                If s_tasa = "(E)" Then lineafis63 = "(E)"
                '---------DESCRIPCION--------------|(G) IMPUESTO |QT|--------PRECIO-|-------TOTAL

                ' pasamos de dos a 3 lineas si vendio mas de uno
                If CDbl(dgvT.Item(0, lin).Value) <= 0 Then
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(s1_des_prod, isizes), 0, 0, 0)
                Else
                    'descripcion
                    If isizes > 77 Then 'si la impresora tiene ancho mayor a 77 que imprima una sola linea
                        ' The wide layout is a 9-character quantity, a space, the description
                        ' padded or cut to isizes-44, a space, the 3-character marker, a space, a
                        ' 14-character unit price, a space and a 14-character total. That adds up
                        ' to exactly isizes.
                        DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Right(Space(9) & My_Formati(CDbl(dgvT.Item(0, lin).Value), 3, 0), 9) & " " & Microsoft.VisualBasic.Left(s1_des_prod.ToUpper & Space(isizes - 44), isizes - 44) & " " & lineafis63 & " " & Microsoft.VisualBasic.Right(Space(14) & Format(TempMontoLinea, "#,##0.00"), 14) & " " & Microsoft.VisualBasic.Right(Space(14) & Format(TempMontoLineaTot, "#,##0.00"), 14), 0, 0, 0)
                    Else
                        ' In the narrow layout, description (isizes-22) + space + marker (3) +
                        ' space + amount (17) also equals isizes. A quantity of exactly 1 shows
                        ' the unit price on that single line. Any other quantity first prints a
                        ' "qty x price" line and then the line total.
                        If CDbl(dgvT.Item(0, lin).Value) = 1 Then
                            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(s1_des_prod & Space(isizes), isizes - 22) & " " & lineafis63 & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(TempMontoLinea, "#,##0.00"), 17), 0, 0, 0)
                        Else
                            'Cantidad x precio
                            DTPDfiscal.LineaDNF(My_Formati(CDbl(dgvT.Item(0, lin).Value), 3, 0) & " x " & Mone.ToString & Format(TempMontoLinea, "#,##0.00"), 0, 0, 0)
                            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(s1_des_prod & Space(isizes), isizes - 22) & " " & lineafis63 & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(TempMontoLineaTot, "#,##0.00"), 17), 0, 0, 0)
                        End If
                    End If
                End If
                ' The lot line prints only when Fis7 is set and both column 18 and column 19 are
                ' non-empty; the two parts are joined by a hyphen and truncated to isizes.
                If Fis7 And CStr(dgvT.Item(18, lin).Value) <> "" And CStr(dgvT.Item(19, lin).Value) <> "" Then
                    Dim s71_gar_prod As String = "Lote # " & dgvT.Item(18, lin).Value & "-" & dgvT.Item(19, lin).Value
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(s71_gar_prod, isizes), 0, 0, 0)
                End If

                ' The warranty from column 7 prints only when Fis2 is set and the cell is not
                ' Nothing or empty.
                If Fis2 And dgvT.Item(7, lin).Value <> Nothing Then
                    DTPDfiscal.LineaDNF("Garantia: " & Microsoft.VisualBasic.Left(dgvT.Item(7, lin).Value, isizes), 0, 0, 0)
                End If
                If descporProd > 0 Then
                    ' This repeats the row's discount percent already applied to the printed unit
                    ' price, so the amounts above are net of it.
                    DTPDfiscal.LineaDNF("Descuento en Producto " & descporProd & "% ", 0, 0, 0)
                End If
                'MANDAMOS SERIALES
                If Trim(dgvT.Item(10, lin).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim arr() As String
                    Dim i10 As Integer
                    arr = Split(dgvT.Item(10, lin).Value, "#")
                    For i10 = LBound(arr) To UBound(arr)
                        DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("S/N: " & arr(i10), isizes), 0, 0, 0)
                    Next
                End If
            Next

            ' linea sep
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.StrDup(isizes, "-"), 0, 0, 0)

            ' SUBTOTAL
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("SUBTTL " & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17), 0, 0, 0)
            ' The summary lines share one layout: label area isizes-18, a space and a 17-character
            ' right-aligned amount with the currency symbol, totalling isizes.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.StrDup(isizes, "-"), 0, 0, 0)
            'DESCUENTO
            If prdes > 0 Then

                Dim Ds As String

                ' The percentage is shown with two integer digits, so 5 prints as "05.00"; the
                ' amount printed is the caller's Tot_Desc, not a value recomputed here.
                Ds = Format(CDbl(prdes), "00.00")
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("DESCUENTO " & Ds & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17), 0, 0, 0)
            End If
            'RECARGO
            If prRec > 0 Then

                Dim Rc As String

                ' The surcharge follows the same rule as the discount: prRec is formatted "00.00"
                ' and Tot_Recargo is printed as given.
                Rc = Format(CDbl(prRec), "00.00")
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("RECARGO " & Rc & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17), 0, 0, 0)
            End If
            ' The exempt base and each rate's base and tax lines appear only when the base is
            ' positive. The amounts come from the b and i arguments, not from summing the grid.
            If be > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("TOTAL EXENTO " & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17), 0, 0, 0)
            End If
            If b1 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Format(iva1, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b1, "#,##0.00"), 17), 0, 0, 0)
                ' IVA X
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Format(iva1, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i1, "#,##0.00"), 17), 0, 0, 0)
            End If
            If b2 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Format(iva2, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b2, "#,##0.00"), 17), 0, 0, 0)
                ' IVA X
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Format(iva2, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i2, "#,##0.00"), 17), 0, 0, 0)
            End If
            If b3 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Format(iva3, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(b3, "#,##0.00"), 17), 0, 0, 0)
                ' IVA X
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Format(iva3, "00.00") & "%)" & Microsoft.VisualBasic.Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(i3, "#,##0.00"), 17), 0, 0, 0)
            End If

            ' linea sep
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.StrDup(isizes, "-"), 0, 0, 0)

            ' "TOTAL" uses isizes-19 plus two spaces instead of isizes-18 plus one, so the line
            ' still totals isizes.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("TOTAL " & Microsoft.VisualBasic.Space(isizes), isizes - 19) & "  " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(MontoApagar, "#,##0.00"), 17), 0, 0, 0)
            ' linea sep
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.StrDup(isizes, "-"), 0, 0, 0)

            ' A credit sale prints fixed text; otherwise det_Pago is uppercased, and a Nothing
            ' det_Pago raises into the Catch.
            If Cond_pago Then
                DTPDfiscal.LineaDNF("VENTA CREDITO", 0, 0, 0)
            Else
                DTPDfiscal.LineaDNF(det_Pago.ToUpper, 0, 0, 0)
            End If

            ' The closing message is sent as one untruncated line.
            DTPDfiscal.LineaDNF(mensajeNuevo, 0, 0, 0)

            ' The close answer decides the result. Zero returns True; a positive answer triggers
            ' another status read and returns False. The port is closed in both cases.
            Answer = DTPDfiscal.CerrarDNF()
            Dim Sigue As Boolean = False
            If Answer > 0 Then
                QUO_GetReadStatus()
                Sigue = False
            Else
                Sigue = True
            End If
            QUO_CerrarPuerto()
            QUO_CopiaFull = Sigue
        Catch ex As Exception
            ' Any exception while building the copy reaches here, so the open document is
            ' cancelled and the port closed before returning False.
            MsgBox("Ocurrió un Error en Impresión de documento", vbCritical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            QUO_CopiaFull = False
        End Try

    End Function


    ''' <summary>
    ''' Prints a raffle coupon from Detmon split on "|": 0 invoice number, 1 purchase amount, 2
    ''' client, 3 id, 4 address, 5 phone, 6 invoice date, 7 printer serial. Fewer than eight fields
    ''' raises an index error when those fields are read, and that error is caught and returns
    ''' False.
    ''' </summary>
    Friend Function QUO_CuponSorteoPRT(ByVal Detmon As String,
                                     ByVal isizes As Short) As Boolean
        QUO_Iniciopts()

        If QUO_GetReadStatus() = True Then
            ' estado error contine impresion
            QUO_CancelTR()
        End If
        ' A Nothing or empty Detmon leaves the function with its default False, before anything is
        ' opened or printed.
        If Detmon = Nothing Then
            Exit Function
        End If
        Try
            Dim Answer As Integer
            Dim Ancho As Integer = Quo_AnchoCarro()
            ' As in the copy, a positive printer width overrides the isizes argument.
            If Ancho > 0 Then isizes = Ancho
            ' When AbrirDNF answers nonzero and QUO_StatusErroRCMD reports True, the document is
            ' closed and opened once more. Printing continues either way.
            Answer = DTPDfiscal.AbrirDNF
            If Answer > 0 Then
                If QUO_StatusErroRCMD(Answer) = True Then
                    Call DTPDfiscal.CerrarDNF()
                    Answer = DTPDfiscal.AbrirDNF
                End If
            End If

            ' MANDAMOS ENCABEZADO
            HeaderDocsPrint(isizes)
            Dim Deve() As String

            Deve = Split(Detmon, "|")

            ' This blank spacer is the only line whose answer is checked; a nonzero answer closes
            ' the document and the port and returns False.
            Answer = DTPDfiscal.LineaDNF("   ", 0, 0, 0)
            If Answer > 0 Then
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                QUO_CuponSorteoPRT = False
                Exit Function
            End If
            DTPDfiscal.LineaDNF("CUPON DE SORTEO", 0, 0, 0)

            'Cliente
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("CLIENTE: " & Deve(2), isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(IDpais.ToString & ": " & Deve(3), isizes), 0, 0, 0)
            'direccion
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Dirección: " & Deve(4), isizes), 0, 0, 0)

            'MANDAR TELEFONO
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Teléfono: " & Deve(5), isizes), 0, 0, 0)

            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("FACTURA: " & Deve(0) & " de Fecha: " & Deve(6), isizes), 0, 0, 0)

            ' The printer serial line is skipped when field 7 is empty.
            If Deve(7) <> "" Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("SERIAL IMPRESORA FISCAL: " & Deve(7), isizes), 0, 0, 0)

            ' Field 1 is converted with CDbl and formatted with decTot decimals; a non-numeric
            ' value raises into the Catch.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Monto de la Compra: " & Mone.ToString & " " & My_Formati(CDbl(Deve(1)), decTot, 1), isizes), 0, 0, 0)

            DTPDfiscal.LineaDNF("     ", 0, 0, 0)
            ' As in the copy, zero from CerrarDNF means success; any other answer reads status and
            ' returns False, and the port is closed either way.
            Answer = DTPDfiscal.CerrarDNF()
            Dim Sigue As Boolean = False
            If Answer > 0 Then
                QUO_GetReadStatus()
                Sigue = False
            Else
                Sigue = True
            End If
            QUO_CerrarPuerto()
            QUO_CuponSorteoPRT = Sigue
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", vbCritical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            QUO_CuponSorteoPRT = False
        End Try

    End Function
#End Region


#End Region


#End Region

#End Region

End Class
