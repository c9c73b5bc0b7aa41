' Prints a non-fiscal "COPIA" of a sale document (invoice, credit note or debit note) by sending
' the printer one text command per line: an opening command, customer and document header lines,
' one or more lines per grid row, then totals, tax bases, payment text, and a closing command.
' Every line is padded or cut to the paper width given in isizes, so labels sit on the left and
' amounts are right-aligned in fixed columns. The item data comes from a DataGridView read by
' column index, while tax rates, the currency symbol and feature switches come from
' Clinicas.ModMain. The port is closed after the closing command, and also when the opening
' command fails. PrepareCodeClic builds an item code string in one of five formats chosen by
' Clinicas.ModMain.CodPartfis.
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Web.UI
Imports merchant.OPOSPrinter
Imports System.Drawing.Printing
Imports Clinicas.zebra
Imports System.Data.OleDb
Partial Public Class FiscalPrintres_Lannerel

    ''' <summary>
    ''' Returns True only when the closing "810" command succeeds; any exception shows a message
    ''' box, calls BIO_CancelTR and returns False.
    ''' </summary>
    Friend Function BIO_CopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal B5 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short, ByVal itipo As Short, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        BIO_Iniciopts()

        ' Grid columns are read by position: 0 quantity, 1 code, 2 description, 3 unit price, 5
        ' tax name, 7 warranty, 10 '#'-separated serials, 16 discount percent, 18 and 19 lot
        ' parts.
        Dim Elgrid As DataGridView = Obji
        Dim descurento As Double
        Dim Sin_Iva, Con_Iva As Double
        Dim puedoaceptar As Boolean = False
        Dim resultPrint As Boolean


        ' When the status read returns True, BIO_CancelTR runs before the copy is opened, so the
        ' opening command is not sent while that state is still active.
        If BIO_GetReadStatus() = True Then BIO_CancelTR()
        Try

            ' Only this opening command's result is checked early; if it fails nothing else is
            ' sent and the port is closed.
            puedoaceptar = SendCmdToLast("80" & "¡COPIA", 50)
            If puedoaceptar = False Then
                BIO_Closeport()
                Return False

            End If


            ' "CLIENTE: " is 9 characters, so the first line takes isizes-9 name characters to
            ' fill the width exactly. The second line continues from the next character, in upper
            ' case. With isizes 40, characters 1-31 go on the first line and 32-71 on the second;
            ' anything beyond that is not printed.
            If clinti <> Nothing Then SendCmdToLast("800" & "CLIENTE: " & Microsoft.VisualBasic.Left(clinti, isizes - 9), 50)
            If clinti <> Nothing AndAlso clinti.Length > (isizes - 9) Then SendCmdToLast("800" & Microsoft.VisualBasic.Mid(UCase(clinti), (isizes - 9) + 1, isizes), 50)

            ' The country ID label from IDpais goes in front of the customer ID, and the whole
            ' line is cut to the paper width.
            If cii <> Nothing Then SendCmdToLast("800" & Microsoft.VisualBasic.Left(Clinicas.ModMain.IDpais.ToString + ": " & cii, isizes), 50)

            ' The address is split into at most two full-width lines, and text past 2*isizes
            ' characters is dropped.
            If diri <> Nothing Then SendCmdToLast("800" & Microsoft.VisualBasic.Left(diri, isizes), 50)
            If diri <> Nothing AndAlso diri.Length > isizes Then SendCmdToLast("800" & Microsoft.VisualBasic.Mid(diri, isizes + 1, isizes), 50)

            If tili <> Nothing Then SendCmdToLast("800" & Microsoft.VisualBasic.Left("Tlf: " & tili, isizes), 50)

            Dim elline As String = ""

            ' The order part is cut to 19 characters and followed by two spaces, which leaves
            ' isizes-21 characters for the seller. vendedor must not be Nothing here, because
            ' .Length on Nothing throws and sends control to the Catch block.
            elline = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then elline = elline & Microsoft.VisualBasic.Left("Vend: " & vendedor, isizes - 21)

            SendCmdToLast("800" & elline, 50)
            elline = ""

            ' This line is sent only when bundles or transport added text. The bundle part takes
            ' 15 characters plus two spaces, leaving isizes-17 for transport.
            If CajasBul <> Nothing Then elline = Microsoft.VisualBasic.Left("Bultos: " & CajasBul, 15) & "  "
            If Transporte <> "" Then elline = elline & Microsoft.VisualBasic.Left("Transp: " & Transporte, isizes - 17)
            If elline.Length > 1 Then SendCmdToLast("800" & elline, 50)

            If Cond_pago = True Then
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, isizes), 50)
            Else
                SendCmdToLast("800" & "VENTA DE CONTADO", 50)
            End If

            ' itipo 0 is an invoice, 1 a credit note, and any other value a debit note. The
            ' padding right-aligns the 8-digit number: 9 label characters + (isizes-17) spaces + 8
            ' digits = isizes. The 16-character note labels use isizes-24 for the same result.
            If itipo = 0 Then
                SendCmdToLast("800" & "FACTURA: " & Space(isizes - 17) & Format(nrft, "00000000"), 50)
                SendCmdToLast("800" & "FECHA: " & FechaEmite, 50)

            ElseIf itipo = 1 Then
                SendCmdToLast("800" & "NOTA DE CREDITO " & Space(isizes - 24) & Format(nrft, "00000000"), 50)
                SendCmdToLast("800" & "FECHA: " & FechaEmite, 50)

                ' Wider paper (above 77 columns) fits the affected invoice, its date and the
                ' printer serial on one line. Narrower paper uses three lines.
                If isizes > 77 Then
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes), 50)
                Else
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes), 50)
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes), 50)
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes), 50)
                End If

            Else
                SendCmdToLast("800" & "NOTA DE DEBITO: " & Space(isizes - 24) & Format(nrft, "00000000"), 50)
                SendCmdToLast("800" & "FECHA: " & FechaEmite, 50)

                If isizes > 77 Then
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("FACT. AFECT: " & nota1 & " DE FECHA: " & nota2 & " SERIAL IMPR: " & serialprt1, isizes), 50)
                Else
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("FACTURA AFECTADA: " & nota1, isizes), 50)
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("DE FECHA: " & nota2, isizes), 50)
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left("SERIAL IMPRESORA: " & serialprt1, isizes), 50)
                End If

            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            For r As Integer = 0 To Elgrid.Rows.Count - 1
                Dim Ebi As String
                ' The tax name in column 5 is compared with the six DevTaxNameSTR entries, and an
                ' unmatched name counts as exempt. Only the "(E)" result changes the printed mark
                ' below; every other rate prints "(G)".
                If Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(0) Then
                    Ebi = "(E)"
                ElseIf Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(1) Then
                    Ebi = Clinicas.ModMain.Iva1 & "%"
                ElseIf Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(2) Then
                    Ebi = Clinicas.ModMain.Iva2 & "%"
                ElseIf Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(3) Then
                    Ebi = Clinicas.ModMain.Iva3 & "%"
                ElseIf Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(4) Then
                    Ebi = 0 & "%"
                ElseIf Elgrid.Item(5, r).Value = Clinicas.ModMain.DevTaxNameSTR(5) Then
                    Ebi = "P"
                Else
                    Ebi = "(E)"
                End If

                descurento = 0
                ' A non-numeric discount cell counts as 0. Sin_Iva is the unit price after the
                ' percent discount and Con_Iva is that times the quantity. For example, price 100,
                ' discount 10 and quantity 3 give 90 and 270.
                If IsNumeric(Elgrid.Item(16, r).Value) Then descurento = Elgrid.Item(16, r).Value
                Sin_Iva = (CDbl(Elgrid.Item(3, r).Value) - ((CDbl(Elgrid.Item(3, r).Value) * descurento) / 100))
                Con_Iva = Sin_Iva * CDbl(Elgrid.Item(0, r).Value)

                Dim DesDet As String = Elgrid.Item(2, r).Value
                ' With Fis1 on, the item code from column 1 is put in front of the description.
                If Clinicas.ModMain.Fis1 = True Then DesDet = Elgrid.Item(1, r).Value.ToString & "-" & Elgrid.Item(2, r).Value
                Dim tasasig As String = "(G)"
                If Ebi = "(E)" Then
                    tasasig = "(E)"
                End If


                ' Rows with zero or negative quantity print only their description, with no
                ' amounts.
                If CDbl(Elgrid.Item(0, r).Value) <= 0 Then
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left(DesDet, isizes), 50)
                Else
                    If isizes > 77 Then
                        ' Wide layout: 9 for quantity, 1 space, isizes-44 for the description, 1
                        ' space, 3 for the tax mark, 1 space, 14 for the unit price, 1 space and
                        ' 14 for the line total add up to exactly isizes.
                        SendCmdToLast("800" & Microsoft.VisualBasic.Right(Space(9) & My_Formati(Elgrid.Item(0, r).Value, 3, 0), 9) & " " & Microsoft.VisualBasic.Left(DesDet.ToUpper & Space(isizes - 44), isizes - 44) & " " & tasasig & " " & Microsoft.VisualBasic.Right(Space(14) & Format(Sin_Iva, "#,##0.00"), 14) & " " & Microsoft.VisualBasic.Right(Space(14) & Format(Con_Iva, "#,##0.00"), 14), 50)
                    Else
                        ' Narrow layout: the description gets isizes-22 characters, then a space,
                        ' the 3-character mark, a space and a 17-character amount. A quantity of 1
                        ' shows the unit price on one line. Other quantities first print "qty x
                        ' unit price" and then the description with the line total.
                        If CDbl(Elgrid.Item(0, r).Value) = 1 Then
                            SendCmdToLast("800" & Microsoft.VisualBasic.Left(DesDet & Space(isizes), isizes - 22) & " " & tasasig & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(Sin_Iva, "#,##0.00"), 17), 50)
                        Else
                            SendCmdToLast("800" & My_Formati(Elgrid.Item(0, r).Value, 3, 0) & " x " & Clinicas.ModMain.Mone.ToString & Format(Sin_Iva, "#,##0.00"), 50)
                            SendCmdToLast("800" & Microsoft.VisualBasic.Left(DesDet & Space(isizes), isizes - 22) & " " & tasasig & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(Con_Iva, "#,##0.00"), 17), 50)
                        End If

                    End If
                End If

                ' The lot line needs Fis7 on and both lot cells non-empty. Because And is used
                ' instead of AndAlso, both cells are read even when Fis7 is off.
                If (Clinicas.ModMain.Fis7 And CStr(Elgrid.Item(18, r).Value) <> "" And CStr(Elgrid.Item(19, r).Value) <> "") Then
                    Dim DegtE As String = "Lote # " & Elgrid.Item(18, r).Value & "-" & Elgrid.Item(19, r).Value
                    SendCmdToLast("800" & Microsoft.VisualBasic.Left(DegtE, isizes), 50)
                End If

                If Clinicas.ModMain.Fis2 = True And (Elgrid.Item(7, r).Value <> Nothing) Then
                    SendCmdToLast("800" & "Garantia: " & Microsoft.VisualBasic.Left(Elgrid.Item(7, r).Value, isizes), 50)
                End If

                If descurento > 0 Then SendCmdToLast("800" & "Descuento en Producto " & descurento & "% ", 50)
                ' Each '#'-separated serial is printed on its own "S/N:" line, unless
                ' PREPARAsERIAL is set.
                If Microsoft.VisualBasic.Trim(Elgrid.Item(10, r).Value) <> Nothing And Clinicas.ModMain.PREPARAsERIAL = False Then
                    Dim Seriales() As String = Split(Elgrid.Item(10, r).Value, "#", -1)
                    Dim es As Integer
                    For es = LBound(Seriales) To UBound(Seriales)
                        SendCmdToLast("800" & Microsoft.VisualBasic.Left("S/N: " & Seriales(es), isizes), 50)
                    Next
                End If
            Next

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            ' Totals use a label of isizes-18 characters, a space and a 17-character right-aligned
            ' amount, so the amounts line up with the item amounts on narrow paper.
            SendCmdToLast("800" & Microsoft.VisualBasic.Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(SubTotal, "#,##0.00"), 17), 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)
            If prdes > 0 Then
                Dim stdesc As String = Format(prdes, "00.00")
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("DESCUENTO " & stdesc & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17), 50)
            End If
            If prRec > 0 Then
                Dim stRecargo As String = Format(prRec, "00.00")
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("RECARGO " & stRecargo & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17), 50)
            End If
            ' Each discount, surcharge, exempt and tax-base pair is printed only when its amount
            ' is above zero.
            If be > 0 Then SendCmdToLast("800" & Microsoft.VisualBasic.Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(be, "#,##0.00"), 17), 50)

            If b1 > 0 Then
                ' Rates are formatted "00.00", so a rate of 8 prints as "08.00".
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("BI G (" & Format(Clinicas.ModMain.Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(b1, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("IVA G (" & Format(Clinicas.ModMain.Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(i1, "#,##0.00"), 17), 50)
            End If
            If b2 > 0 Then
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("BI G (" & Format(Clinicas.ModMain.Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(b2, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("IVA G (" & Format(Clinicas.ModMain.Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(i2, "#,##0.00"), 17), 50)
            End If
            If b3 > 0 Then
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("BI G (" & Format(Clinicas.ModMain.Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(b3, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("IVA G (" & Format(Clinicas.ModMain.Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(i3, "#,##0.00"), 17), 50)
            End If
            ' The B5 base is labeled with the sixth tax name, the same entry that gives items the
            ' "P" mark.
            If B5 > 0 Then SendCmdToLast("800" & Microsoft.VisualBasic.Left("BI " & Clinicas.ModMain.DevTaxNameSTR(5) & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(B5, "#,##0.00"), 17), 50)

            ' The IGTF base is printed as passed, and the tax amount is computed from it by
            ' DevCalculoTotalIGTF.
            If NmontoIGTF > 0 Then
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("BI IGTF 3%" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(NmontoIGTF, "#,##0.00"), 17), 50)
                SendCmdToLast("800" & Microsoft.VisualBasic.Left("IGTF 03%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(Clinicas.ModMain.DevCalculoTotalIGTF(NmontoIGTF), "#,##0.00"), 17), 50)
            End If

            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            Dim ONET As String = "800"
            ' TOTAL uses isizes-19 for the label and two spaces instead of one, which still adds
            ' up to the full width.
            SendCmdToLast(ONET & Microsoft.VisualBasic.Left("TOTAL " & Space(isizes), isizes - 19) & "  " & Microsoft.VisualBasic.Right(Space(17) & Clinicas.ModMain.Mone.ToString & Format(MontoApagar, "#,##0.00"), 17), 50)
            SendCmdToLast("800" & StrDup(isizes, "-"), 50)

            ' Credit sales print a fixed text, and cash sales print the payment detail in upper
            ' case.
            If Cond_pago = True Then
                SendCmdToLast("800" & "VENTA CREDITO", 50)
            Else
                SendCmdToLast("800" & det_Pago.ToUpper, 50)
            End If

            SendCmdToLast("800" & mensajeNuevo, 50)

            ' Only the result of this closing command decides the return value.
            resultPrint = SendCmdToLast("810   ", 50)
            Dim salida As Boolean
            ' On failure the status is read again, but its result does not change the return
            ' value.
            If resultPrint = False Then
                BIO_GetReadStatus()
                salida = False
            Else
                salida = True

            End If
            BIO_Closeport()

            Return salida

            'This code is executed
            ' if there is a miscellaneous exception
        Catch ex As System.Exception
            ' The exception path cancels the transaction instead of calling BIO_Closeport.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            BIO_CancelTR()
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Builds an item code from ecode according to CodPartfis (1 to 5). Any other value returns an
    ''' empty string.
    ''' </summary>
    Private Function PrepareCodeClic(ByVal ecode As String, ByVal lacant As String, ByVal elpedid As String, ByVal elitem As Integer) As String
        Dim elresult As String = ""
        ' Randomize seeds Rnd from the system timer, so modes 4 and 5 give different suffixes
        ' across calls.
        Randomize()

        If Clinicas.ModMain.CodPartfis = 1 Then
            elresult = ecode
        ElseIf Clinicas.ModMain.CodPartfis = 2 Then
            ' Commas and periods are removed from the quantity, so "1,250.00" becomes "125000"
            ' after the code.
            elresult = ecode & Replace(Replace(lacant, ",", ""), ".", "")
        ElseIf Clinicas.ModMain.CodPartfis = 3 Then
            elresult = ecode & elpedid & CStr(elitem)
        ElseIf Clinicas.ModMain.CodPartfis = 4 Then
            ' Rnd() is in [0,1), so this gives a zero-padded suffix from "00000" up to "10000"
            ' after rounding. For example, 0.42376 gives 4237.6, which formats as "04238".
            Dim myrand As String = Format(Val(Rnd() * 10000), "00000")
            elresult = ecode & elpedid & CStr(elitem) & myrand
        ElseIf Clinicas.ModMain.CodPartfis = 5 Then
            ' Same idea with six digits and without the order number, so 0.042 gives "004200".
            Dim myrand As String = Format(Val(Rnd() * 100000), "000000")
            elresult = ecode & CStr(elitem) & myrand
        End If

        Return elresult
    End Function

End Class
