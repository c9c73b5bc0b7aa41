' Prints an order as a text document: PNPAbrirDNF opens it, PNPTextoNF writes each line, and
' PNPCerrarDNF closes it. Rows come from a DataGridView passed as Object, read by column index:
' quantity 0, code 1, description 2, unit price 3, tax name 5 and per-row discount percent 16.
' Totals, tax bases and tax amounts arrive precomputed and are only formatted here. An exception
' after the document opens cancels it through PNPCancelDoc and returns False. Option Strict Off
' lets cell values be compared and concatenated without casts.
Option Strict Off
Option Explicit On

Partial Public Class FiscalPrinters_Pnp

    '----------------------------------------------Pedidos
    Friend Function PNP_Pedidos(ByVal npedido As String, ByVal Obji As Object, ByVal n2 As String, ByVal n3 As String, ByVal n4 As String, ByVal n5 As String, ByVal n6 As String, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                               ByVal SubTotal As Double, ByVal TotalDoc As Double, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short) As Boolean
        Dim dl As Boolean
        Dim x As Integer
        Dim LongLine As Integer

        If isizes > 70 Then
            LongLine = 70
        Else
            LongLine = 60
        End If

        Dim dsx As DataGridView

        ' If opening fails the function returns False before the Try, so PNPCancelDoc is not
        ' called.
        dl = PNPAbrirDNF()
        If dl = False Then
            PNP_Pedidos = False
            Exit Function
        End If
        dsx = Obji

        Try
            PNPTextoNF("PEDIDO #: " & npedido)
            PNPTextoNF(StrDup(isizes, "-"))

            PNPTextoNF(Left(IDpais.ToString & ": " & n2, isizes))
            PNPTextoNF(Left("CLIENTE: " & n3, isizes))

            PNPTextoNF("EQUIPO: " & YoSoy)

            PNPTextoNF(StrDup(isizes, "-"))

            ' The label takes 10 columns and "Precio" is right-aligned in the remaining isizes -
            ' 10, so with isizes 40 the word ends at column 40.
            PNPTextoNF(Left("Descrip...", 10) & Right(Space(isizes - 10) & "Precio", isizes - 10))

            For x = 0 To dsx.Rows.Count - 1

                Dim exen As String
                Dim precnew As Double
                Dim MtoTotal As Double

                Dim prDescMax As Double = 0

                ' The tax name in column 5 is matched against DevTaxNameSTR indexes 0 to 3. Index
                ' 0 and any unmatched name both give "(E)"; the others show the rate.
                If dsx.Item(5, x).Value = ModMain.DevTaxNameSTR(0) Then
                    exen = "(E)"
                ElseIf dsx.Item(5, x).Value = ModMain.DevTaxNameSTR(1) Then
                    exen = Iva1 & "%"
                ElseIf dsx.Item(5, x).Value = ModMain.DevTaxNameSTR(2) Then
                    exen = Iva2 & "%"
                ElseIf dsx.Item(5, x).Value = ModMain.DevTaxNameSTR(3) Then
                    exen = Iva3 & "%"
                Else
                    exen = "(E)"
                End If

                ' An empty or non-numeric discount cell leaves prDescMax at 0.
                If IsNumeric(dsx.Item(16, x).Value) Then prDescMax = dsx.Item(16, x).Value
                ' For example, price 200 with a 10 percent discount gives 200 - 20 = 180, and a
                ' quantity of 3 makes MtoTotal 540.
                precnew = CDbl(dsx.Item(3, x).Value) - CDbl(dsx.Item(3, x).Value) * prDescMax / 100

                MtoTotal = precnew * CDbl(dsx.Item(0, x).Value)

                Dim Lnproduc As String
                Lnproduc = dsx.Item(2, x).Value

                ' When Fis1 is True, the code from column 1 and a dash go in front of the
                ' description.
                If Fis1 = True Then
                    Lnproduc = dsx.Item(1, x).Value.ToString & "-" & dsx.Item(2, x).Value
                End If

                ' The printed marker only says exempt or not; the rate is reduced to "(G)" or
                ' "(E)".
                Dim ddexe As String = "(G)"
                If exen = "(E)" Then ddexe = "(E)"

                ' A quantity of zero or less prints only the description, with no price or total.
                If CDbl(dsx.Item(0, x).Value) <= 0 Then
                    PNPTextoNF(Left(Lnproduc, isizes))
                Else
                    ' Widths add up to isizes exactly: 9 + 1 + (isizes - 44) + 1 + 3 + 1 + 14 + 1
                    ' + 14.
                    If isizes > 77 Then
                        PNPTextoNF(Right(Space(9) & My_Formati(dsx.Item(0, x).Value, 3, 0), 9) & " " & Left(Lnproduc.ToUpper & Space(isizes - 44), isizes - 44) & " " & ddexe & " " & Right(Space(14) & Format(precnew, "#,##0.00"), 14) & " " & Right(Space(14) & Format(MtoTotal, "#,##0.00"), 14))
                    ElseIf CDbl(dsx.Item(0, x).Value) = 1 Then
                        PNPTextoNF(Left(Lnproduc & Space(isizes), isizes - 22) & " " & ddexe & " " & Right(Space(17) & Mone.ToString & Format(precnew, "#,##0.00"), 17))
                    Else
                        ' Any other positive quantity, fractional ones included, prints a "qty x
                        ' price" line and then the description with the line total.
                        PNPTextoNF(My_Formati(dsx.Item(0, x).Value, 3, 0) & " x " & Mone.ToString & Format(precnew, "#,##0.00"))
                        PNPTextoNF(Left(Lnproduc & Space(isizes), isizes - 22) & " " & ddexe & " " & Right(Space(17) & Mone.ToString & Format(MtoTotal, "#,##0.00"), 17))
                    End If
                End If
                If prDescMax > 0 Then
                    PNPTextoNF("Descuento en Producto " & prDescMax & "% ")
                End If
            Next

            PNPTextoNF(StrDup(isizes, "-"))
            ' The summary lines use a label of isizes - 18 plus a space and a 17-column amount, so
            ' each line fills isizes.
            PNPTextoNF(Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(SubTotal, "#,##0.00"), 17))
            PNPTextoNF(StrDup(isizes, "-"))

            If prdes > 0 Then
                ' The "00.00" format pads the percent, so 5 prints as "05.00".
                Dim cad As String = Format(prdes, "00.00")
                PNPTextoNF(Left("DESCUENTO " & cad & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Desc, "#,##0.00"), 17))
            End If

            If prRec > 0 Then
                Dim cad As String = Format(prRec, "00.00")
                PNPTextoNF(Left("RECARGO " & cad & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(Tot_Recargo, "#,##0.00"), 17))
            End If

            If be > 0 Then
                PNPTextoNF(Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(be, "#,##0.00"), 17))
            End If

            If b1 > 0 Then
                ' Each rate with a positive base prints a base line and a tax line. Rates whose
                ' base is zero are left out.
                PNPTextoNF(Left("BI G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b1, "#,##0.00"), 17))
                PNPTextoNF(Left("IVA G (" & Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i1, "#,##0.00"), 17))
            End If
            If b2 > 0 Then
                PNPTextoNF(Left("BI G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b2, "#,##0.00"), 17))
                PNPTextoNF(Left("IVA G (" & Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i2, "#,##0.00"), 17))
            End If
            If b3 > 0 Then
                PNPTextoNF(Left("BI G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(b3, "#,##0.00"), 17))
                PNPTextoNF(Left("IVA G (" & Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(i3, "#,##0.00"), 17))
            End If

            PNPTextoNF(StrDup(isizes, "-"))
            ' Here the label is one column shorter and two spaces follow it, which keeps the total
            ' at isizes wide.
            PNPTextoNF(Left("TOTAL " & Space(isizes), isizes - 19) & "  " & Right(Space(17) & Mone.ToString & Format(TotalDoc, "#,##0.00"), 17))
            PNPTextoNF(StrDup(isizes, "-"))

            ' A failed close returns False without calling PNPCancelDoc.
            dl = PNPCerrarDNF()
            If dl = False Then
                PNP_Pedidos = False
                Exit Function
            End If

            PNP_Pedidos = True

        Catch ex As Exception
            ' This cancels the open document so that a failed print does not leave it open.
            PNPCancelDoc()
            PNP_Pedidos = False

        End Try

    End Function

End Class
