' Prints an order slip as a non-fiscal document on the printer driven by DTPDfiscal, one text line
' at a time. The document is opened and then filled in order: a header, the order number, customer
' and station lines, one block per grid row, then subtotal, discount, surcharge, exempt and
' tax-base lines, and the total. Every line is padded or cut to the carriage width isizes, so
' column layout depends on that width. The document is then closed and the port released, and the
' close result decides the Boolean returned.
Partial Public Class FiscalPrinters_IICorpEcrs

    ''' <summary>
    ''' Returns True only when CerrarDNF returns zero or less. It returns False when the
    ''' order-number line fails, when closing fails, or when any exception is caught. Obji must be a
    ''' DataGridView whose rows hold the items.
    ''' </summary>
    Friend Function QUO_Pedidos(ByVal npedido As String, ByVal Obji As Object, ByVal n2 As String, ByVal n3 As String,
                                ByVal n4 As String, ByVal n5 As String, ByVal n6 As String, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                ByVal SubTotal As Double, ByVal TotalDoc As Double, ByVal b1 As Double, ByVal b2 As Double,
                                ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short) As Boolean

        ' When QUO_GetReadStatus reports True, QUO_CancelTR runs before the new document is
        ' opened.
        QUO_Iniciopts()
        If QUO_GetReadStatus() = True Then QUO_CancelTR()
        ' The cast sits outside the Try block, so an Obji that is not a DataGridView raises
        ' InvalidCastException to the caller instead of reaching the message box.
        Dim GD As DataGridView = CType(Obji, DataGridView)
        Try
            Dim I As Integer
            Dim C, Mservic As Double
            Dim RetVal As Integer
            Dim anch As Integer
            Dim DescProd As Double
            ' A positive width from Quo_AnchoCarro replaces the caller's isizes. Otherwise the
            ' passed value is used for every padding and cut below.
            anch = Quo_AnchoCarro()
            If (anch > 0) Then
                isizes = anch
            End If
            RetVal = DTPDfiscal.AbrirDNF()
            ' A nonzero open result goes to QUO_StatusErroRCMD, and when that returns True the
            ' document is closed and opened again. Printing goes on in either case.
            If RetVal > 0 Then
                If QUO_StatusErroRCMD(CStr(RetVal)) = True Then
                    DTPDfiscal.CerrarDNF()
                    RetVal = DTPDfiscal.AbrirDNF()
                End If
            End If
            HeaderDocsPrint(isizes)
            ' Only this line's result is checked. On failure the document and the port are closed
            ' and the method returns False.
            RetVal = DTPDfiscal.LineaDNF("PEDIDO #: " & npedido, 0, 0, 0)
            If RetVal > 0 Then
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                Return False
            End If
            ' Separator lines are exactly isizes dashes wide.
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            ' Left cuts the label plus value to the carriage width, so long values are truncated
            ' rather than wrapped.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(IDpais.ToString + ": " & n2, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("CLIENTE: " & n3, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF("EQUIPO: " + YoSoy, 0, 0, 0)
            If OperadorDiariodeTurno <> Nothing Then DTPDfiscal.LineaDNF("OPERADOR DE CAJA: " + OperadorDiariodeTurno, 0, 0, 0)
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            ' "Descrip..." is exactly 10 characters. "Precio" is then right-aligned in the
            ' remaining isizes - 10 columns, so with isizes 40 it ends at column 40.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Descrip...", 10) & Microsoft.VisualBasic.Right(Space(isizes - 10) & "Precio", isizes - 10), 0, 0, 0)
            ' Each row is read by position: column 0 is multiplied as the quantity, column 3 as
            ' the unit price, column 2 is the description, column 5 the tax name and column 16 an
            ' optional item discount percent.
            For I = 0 To GD.Rows.Count - 1
                Dim ValTasa As String
                ' ValTasa only decides the "(E)" or "(G)" marker below. Any tax name other than
                ' the exempt one and the four listed also prints "(E)".
                If GD.Item(5, I).Value = DevTaxNameSTR(0) Then
                    ValTasa = "(E)"
                ElseIf GD.Item(5, I).Value = DevTaxNameSTR(1) Then
                    ValTasa = CStr(Iva1) & "%"
                ElseIf GD.Item(5, I).Value = DevTaxNameSTR(2) Then
                    ValTasa = CStr(Iva2) & "%"
                ElseIf GD.Item(5, I).Value = DevTaxNameSTR(3) Then
                    ValTasa = CStr(Iva3) & "%"
                ElseIf GD.Item(5, I).Value = DevTaxNameSTR(4) Then
                    ValTasa = CStr(0) & "%"
                Else
                    ValTasa = "(E)"
                End If


                DescProd = 0
                ' A non-numeric discount cell leaves DescProd at 0. For example, price 100 with
                ' discount 15 gives Mservic 85, and quantity 2 gives C 170.
                If IsNumeric(GD.Item(16, I).Value) Then DescProd = GD.Item(16, I).Value
                Mservic = CDbl(GD.Item(3, I).Value) - ((CDbl(GD.Item(3, I).Value) * DescProd) / 100)
                C = (Mservic * CDbl(GD.Item(0, I).Value))
                Dim descrip As String = GD.Item(2, I).Value
                ' When Fis1 is True, the column 1 value and a dash are put in front of the
                ' description.
                If Fis1 = True Then descrip = GD.Item(1, I).Value.ToString & "-" & GD.Item(2, I).Value
                Dim tgexout As String = "(G)"
                If ValTasa = "(E)" Then tgexout = "(E)"
                ' Rows with a quantity of zero or less print only the description, with no marker
                ' or amounts.
                If CDbl(GD.Item(0, I).Value) <= 0 Then
                    DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(descrip, isizes), 0, 0, 0)
                Else
                    ' Wide layout on one line: 9-character quantity, space, description in isizes
                    ' - 44, space, marker, space, two 14-character amounts. With isizes 80 that is
                    ' 9+1+36+1+3+1+14+1+14 = 80.
                    If isizes > 77 Then
                        DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) & My_Formati(GD.Item(0, I).Value, 3, 0), 9) & " " & Microsoft.VisualBasic.Left(descrip.ToUpper & Space(isizes - 44), isizes - 44) & " " & tgexout & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(14) & Microsoft.VisualBasic.Format(Mservic, "#,##0.00"), 14) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(14) & Microsoft.VisualBasic.Format(C, "#,##0.00"), 14), 0, 0, 0)
                    Else
                        ' A quantity of 1 uses one line: description in isizes - 22, space,
                        ' 3-character marker, space, 17-character price. With isizes 40 that is
                        ' 18+1+3+1+17 = 40.
                        If CDbl(GD.Item(0, I).Value) = 1 Then
                            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(descrip & Microsoft.VisualBasic.Space(isizes), isizes - 22) & " " & tgexout & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(Mservic, "#,##0.00"), 17), 0, 0, 0)
                        Else
                            ' Other quantities take two lines: "quantity x unit price" first, then
                            ' the description with the line total C.
                            DTPDfiscal.LineaDNF(My_Formati(GD.Item(0, I).Value, 3, 0) & " x " & Mone.ToString & Microsoft.VisualBasic.Format(Mservic, "#,##0.00"), 0, 0, 0)
                            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(descrip & Microsoft.VisualBasic.Space(isizes), isizes - 22) & " " & tgexout & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(C, "#,##0.00"), 17), 0, 0, 0)
                        End If
                    End If
                End If
                ' The item discount line follows the item, even for rows printed without amounts.
                If DescProd > 0 Then
                    DTPDfiscal.LineaDNF("Descuento en Producto " & DescProd & "% ", 0, 0, 0)
                End If
            Next
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            ' Summary lines share one layout: label in isizes - 18, a space, then a 17-character
            ' right-aligned amount with Mone, filling the width exactly.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("SUBTTL " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(SubTotal, "#,##0.00"), 17), 0, 0, 0)
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            ' Discount and surcharge lines appear only for a positive percent. The percent is
            ' shown as "00.00" next to the amount the caller passed.
            If prdes > 0 Then
                Dim DescP As String = Microsoft.VisualBasic.Format(CDbl(prdes), "00.00")
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("DESCUENTO " & DescP & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(Tot_Desc, "#,##0.00"), 17), 0, 0, 0)
            End If
            If prRec > 0 Then
                Dim RecP As String = Microsoft.VisualBasic.Format(CDbl(prRec), "00.00")
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("RECARGO " & RecP & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(Tot_Recargo, "#,##0.00"), 17), 0, 0, 0)
            End If
            ' The exempt total is printed only when be is positive.
            If be > 0 Then
                If be > 0 Then DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("TOTAL EXENTO " & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(be, "#,##0.00"), 17), 0, 0, 0)
            End If
            ' Each positive base prints a pair of lines: the base and then the tax amount,
            ' labelled with its rate from Iva1, Iva2 or Iva3.
            If b1 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Microsoft.VisualBasic.Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(b1, "#,##0.00"), 17), 0, 0, 0)
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Microsoft.VisualBasic.Format(Iva1, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(i1, "#,##0.00"), 17), 0, 0, 0)
            End If
            If b2 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Microsoft.VisualBasic.Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(b2, "#,##0.00"), 17), 0, 0, 0)
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Microsoft.VisualBasic.Format(Iva2, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(i2, "#,##0.00"), 17), 0, 0, 0)
            End If
            If b3 > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("BI G (" & Microsoft.VisualBasic.Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(b3, "#,##0.00"), 17), 0, 0, 0)
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("IVA G (" & Microsoft.VisualBasic.Format(Iva3, "00.00") & "%)" & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(i3, "#,##0.00"), 17), 0, 0, 0)
            End If
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            Dim Cajero As String = "800"
            ' The fixed prefix "800" comes before the TOTAL label field of isizes - 19 characters,
            ' followed by two spaces and the 17-character amount.
            DTPDfiscal.LineaDNF(Cajero & Microsoft.VisualBasic.Left("TOTAL " & Microsoft.VisualBasic.Space(isizes), isizes - 19) & "  " & Microsoft.VisualBasic.Right(Space(17) & Mone.ToString & Format(TotalDoc, "#,##0.00"), 17), 0, 0, 0)
            DTPDfiscal.LineaDNF(StrDup(isizes, "-"), 0, 0, 0)
            ' A positive close result marks failure; QUO_GetReadStatus is called then, and its
            ' result is not used.
            RetVal = DTPDfiscal.CerrarDNF()
            Dim estado As Boolean = False
            If RetVal > 0 Then
                QUO_GetReadStatus()
                estado = False
            Else
                estado = True
            End If
            ' The port is closed on both the success and the failure path before returning.
            QUO_CerrarPuerto()
            Return estado
        Catch objException As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

End Class
