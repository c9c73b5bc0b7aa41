' Prints two non-fiscal documents on the fiscal printer: an order listing and a raffle coupon.
' Each method opens a document with RIGAbrirDNF, writes fixed-width lines with RIGTextoNF padded
' or cut to isizes columns, then closes it with RIGCerrarDNF. Any exception between opening and
' closing cancels the open document through RIGCancelDoc and returns False. The order listing
' takes its item rows from a DataGridView and formats totals and tax bases supplied already
' computed by the caller.
Imports System.Drawing.Imaging
Imports System.Web.Script
Imports System.Web
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System
Imports System.Drawing
Partial Public Class FiscalPrinters_TorroBex
#Region "Funciones Abstract"
    ''' <summary>
    ''' Returns False if the document cannot be opened or closed, or if writing fails. Grid columns
    ''' used: 0 multiplies the price as a quantity, 1 and 2 build the description, 3 is the unit
    ''' price, 5 the tax name, 16 the line discount percent.
    ''' </summary>
    Friend Function RIG_Pedidos(ByVal npedido$, ByVal Obji As Object, ByVal n2$, ByVal n3$, ByVal n4$, ByVal n5$, ByVal n6$, ByVal prdes#, ByVal Tot_Desc#, ByVal prRec#, ByVal Tot_Recargo#, ByVal SubTotal#, ByVal TotalDoc#, ByVal b1#, ByVal b2#, ByVal b3#, ByVal be#, ByVal i1#, ByVal i2#, ByVal i3#, ByVal isizes As Short) As Boolean
        Dim i As Integer
        Dim prec#
        Dim Csubt#
        Dim xPDes#
        ' Opening is checked before the grid cast and the Try, so a failed open leaves nothing to
        ' cancel.
        Dim rta As Boolean = RIGAbrirDNF()
        If rta = False Then Return False
        Dim g As DataGridView = Obji
        Try
            RIGTextoNF("PEDIDO #: " & npedido)
            RIGTextoNF(StrDup(isizes, "-"))
            RIGTextoNF(Left(IDpais.ToString & ": " & n2, isizes))
            RIGTextoNF(Left("CLIENTE: " & n3, isizes))
            RIGTextoNF("EQUIPO: " + YoSoy)
            RIGTextoNF(StrDup(isizes, "-"))
            ' "Descrip..." is exactly 10 characters and "Precio" is right-aligned in the remaining
            ' isizes - 10, so with isizes 40 the header is 10 + 30 = 40 wide.
            RIGTextoNF(Left("Descrip...", 10) & Right(Space(isizes - 10) & "Precio", isizes - 10))
            For i = 0 To g.Rows.Count - 1
                Dim Cdesc As String
                ' Tax names matching DevTaxNameSTR(0) or none of the four are treated as exempt.
                ' Only the exempt/taxed distinction is printed, through Ccdesc below.
                If g.Item(5, i).Value = DevTaxNameSTR(0) Then
                    Cdesc = "(E)"
                ElseIf g.Item(5, i).Value = DevTaxNameSTR(1) Then
                    Cdesc = Iva1 & "%"
                ElseIf g.Item(5, i).Value = DevTaxNameSTR(2) Then
                    Cdesc = Iva2 & "%"
                ElseIf g.Item(5, i).Value = DevTaxNameSTR(3) Then
                    Cdesc = Iva3 & "%"
                Else
                    Cdesc = "(E)"
                End If
                ' A blank or non-numeric discount cell counts as no discount.
                If IsNumeric(g.Item(16, i).Value) Then
                    xPDes = g.Item(16, i).Value
                Else
                    xPDes = 0
                End If
                ' Unit price after the line discount, e.g. price 100 with 10 → 90; with quantity
                ' 3, prec becomes 270.
                Csubt = CDbl(g.Item(3, i).Value) - CDbl(g.Item(3, i).Value) * xPDes / 100
                prec = CDbl(Csubt * g.Item(0, i).Value)
                Dim Descri$ = g.Item(2, i).Value
                If Fis1 = True Then
                    Descri$ = g.Item(1, i).Value.ToString & "-" & g.Item(2, i).Value
                End If
                Dim Ccdesc$ = "(G)"
                If Cdesc = "(E)" Then Ccdesc = "(E)"
                ' Rows with zero or negative quantity print only the description, with no amounts.
                If g.Item(0, i).Value <= 0 Then
                    RIGTextoNF(Left(Descri, isizes))
                Else
                    ' Wide layout on one line: 9 + 1 + (isizes - 44) + 1 + 3 + 1 + 14 + 1 + 14
                    ' adds up to exactly isizes.
                    If isizes > 77 Then
                        RIGTextoNF(Right(Space(9) + My_Formati(g.Item(0, i).Value, 3, 0), 9) & " " & Left(Descri.ToUpper & Space(isizes - 44), isizes - 44) & " " & Ccdesc & " " & Right(Space(14) + Format(Csubt, "#,##0.00"), 14) & " " & Right(Space(14) + Format(prec, "#,##0.00"), 14))
                    Else
                        ' Narrow layout: description isizes - 22, space, 3-character flag, space,
                        ' 17-character amount, totalling isizes. Quantities other than 1 first
                        ' print a "qty x unit" line, then the line total.
                        If g.Item(0, i).Value = 1 Then
                            RIGTextoNF(Left(Descri & Space(isizes), isizes - 22) & " " & Ccdesc & " " & Right(Space(17) & Mone.ToString & Format(Csubt, "#,##0.00"), 17))
                        Else
                            RIGTextoNF(My_Formati(g.Item(0, i).Value, 3, 0) & " x " & Mone.ToString & Format(Csubt, "#,##0.00"))
                            RIGTextoNF(Left(Descri & Space(isizes), isizes - 22) & " " & Ccdesc & " " & Right(Space(17) & Mone.ToString & Format(prec, "#,##0.00"), 17))
                        End If
                    End If
                End If
                ' The discount note follows the item line(s) it applies to.
                If xPDes > 0 Then RIGTextoNF("Descuento en Producto " & xPDes & "% ")
            Next

            RIGTextoNF(StrDup(isizes, "-"))
            ' Total lines use an isizes - 18 label, a space and a 17-character amount, totalling
            ' isizes.
            RIGTextoNF(Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17))
            RIGTextoNF(StrDup(isizes, "-"))
            ' Percentages print as "00.00", so 5 becomes "05.00".
            If prdes > 0 Then
                Dim Dessss$ = Format(CDbl(prdes), "00.00")
                RIGTextoNF(Left("DESCUENTO " & Dessss & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17))
            End If
            If prRec > 0 Then
                Dim Dessss$ = Format(CDbl(prRec), "00.00")
                RIGTextoNF(Left("RECARGO " & Dessss & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17))
            End If
            If be > 0 Then RIGTextoNF(Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17))
            If b1 > 0 Then
                ' Each rate with a positive base prints the base and its tax amount. All three
                ' rates carry the "G" label.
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
            RIGTextoNF(StrDup(isizes, "-"))
            ' The label is one character shorter here to make room for two spaces, keeping the
            ' total width at isizes.
            RIGTextoNF(Left("TOTAL " & Space(isizes), isizes - 19) & "  " & Right(Space(17) & Mone.ToString & Format(TotalDoc, "#,##0.00"), 17))
            RIGTextoNF(StrDup(isizes, "-"))

            ' A failed close returns False without calling RIGCancelDoc.
            rta = RIGCerrarDNF()
            If rta = False Then Return False
            Return True
        Catch ex As Exception
            ' Cancelling discards the partly written document before reporting failure.
            RIGCancelDoc()
            Return False
        End Try
    End Function

    Friend Function RIG_CuponSorteoPRT(ByVal Detmon$, ByVal isizes As Short) As Boolean
        ' Returning Nothing from a Boolean function yields False. An empty string also equals
        ' Nothing here, so it returns before any document is opened.
        If Detmon = Nothing Then Return Nothing
        ' Fields: 0 invoice, 1 amount, 2 client, 3 ID, 4 address, 5 phone, 6 date, 7 printer
        ' serial. With fewer than eight fields, indexing throws inside the Try, the open document
        ' is cancelled and the method returns False.
        Dim SL$() = Split(Detmon, "|")
        Dim rta As Boolean = RIGAbrirDNF()
        If rta = False Then Return False
        Try
            RIGTextoNF("CUPON DE SORTEO")
            RIGTextoNF(Left("CLIENTE: " & SL(2), isizes))
            RIGTextoNF(Left(IDpais.ToString & ": " & SL(3), isizes))
            RIGTextoNF(Left("Dirección: " & SL(4), isizes))
            RIGTextoNF(Left("Teléfono: " & SL(5), isizes))
            RIGTextoNF(Left("FACTURA: " & SL(0) & " de Fecha: " & SL(6), isizes))
            ' The printer serial line appears only when that field is non-empty.
            If SL(7) <> "" Then RIGTextoNF(Left("SERIAL IMPRESORA FISCAL: " & SL(7), isizes))
            ' The amount is formatted with decTot decimals.
            RIGTextoNF(Left("Monto de la Compra: " & Mone.ToString & " " & My_Formati(SL(1), decTot, 1), isizes))
            rta = RIGCerrarDNF()
            If rta = False Then Return False
            Return True
        Catch ex As Exception
            RIGCancelDoc()
            Return False
        End Try
    End Function


#End Region
End Class
