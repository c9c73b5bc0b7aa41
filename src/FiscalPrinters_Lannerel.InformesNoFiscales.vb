' Prints three kinds of non-fiscal documents on the printer: an operator cash-count report built
' from a pipe-delimited string, a table taken from the rows of a DataGridView, and a receipt read
' line by line from a text file. Each method runs the same sequence: LANNEREL_Iniciopts, then
' LANNEREL_HeaderDocNofiscal and LANNEREL_OpenDocNofiscal, then one LANNEREL_SendItemDocNofiscal
' call per printed line, then LANNEREL_CloseDocNofiscal. If the close fails,
' LANNEREL_GetReadStatus is called and the method returns False. Once LANNEREL_Iniciopts has
' returned, every exit path calls LANNEREL_Closeport. An exception inside the Try shows a message
' box, calls LANNEREL_CancelTR and returns False. The isizes argument is the line width in
' characters; every label/amount row is sized to exactly that width.
Partial Public Class FiscalPrinters_Lannerel

    ''' <summary>
    ''' Returns True only when the closing command succeeds. parametros is split on "|" and read by
    ''' position: 1 operator, 2 start, 3 close, 4-6 cash fund, 7-9 cash balance, 13-15 income, 16-18
    ''' outgoings, 19-30 and 37-39 payment types per currency, 31-34 other balances in Mone,
    ''' 36/10/11 balance totals and 12 the grand total.
    ''' </summary>
    Friend Function LANNEREL_Operador(ByVal isizes As Short, ByVal parametros As String) As Boolean
        Dim Resu As Boolean = False


        Call LANNEREL_Iniciopts()


        Try
            ' A failed header or open ends the method before anything is split or printed, and the
            ' port is closed first.
            Resu = LANNEREL_HeaderDocNofiscal()
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If

            Resu = LANNEREL_OpenDocNofiscal("")
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If
            Dim PAr() As String
            ' Index 39 is the highest read, so the string needs at least 40 fields. A shorter
            ' string raises IndexOutOfRange, which lands in the Catch and cancels the document.
            PAr = Split(parametros, "|")


            ' The title is the only item whose result is checked; a failure on any later line is
            ' ignored and printing goes on.
            Resu = LANNEREL_SendItemDocNofiscal("efeNegJuCeDNF", Left("INFORME OPERADOR " + PAr(1), isizes))
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If

            ' The report date comes from the LblFecaja label on the Main form, not from
            ' parametros.
            LANNEREL_SendItemDocNofiscal("", "Fecha de Reporte:  " + Main.LblFecaja.Text)
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            LANNEREL_SendItemDocNofiscal("", "Operador: " + PAr(1))
            LANNEREL_SendItemDocNofiscal("", "Inicio: " + PAr(2))
            LANNEREL_SendItemDocNofiscal("", "Cierre: " + PAr(3))
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))


            ' A rate line is printed only for a currency whose internal exchange value is above
            ' zero. The separator after the rate lines is printed only if at least one rate line
            ' was.
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Then
                ' Row layout: the label is padded and cut to isizes - 18, then one space, then the
                ' value right-aligned in 17, which gives exactly isizes characters. With isizes =
                ' 40 the label takes 22 characters, and a value of "1234.50" becomes 10 spaces
                ' plus the 7 digits.
                LANNEREL_SendItemDocNofiscal("", Left("TASA DE CAMBIO " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + My_Formati(DevMonedaValorcambioInternaDBL(Monex1.ToString()), decTot, 1), 17))
            End If

            If DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("TASA DE CAMBIO " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + My_Formati(DevMonedaValorcambioInternaDBL(Monex2.ToString()), decTot, 1), 17))
            End If

            If (DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0) Or (DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0) Then
                LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            End If


            ' CDbl only filters out zero or negative amounts; the printed text is the raw field,
            ' not reformatted. A field that CDbl cannot parse, such as an empty one, raises an
            ' exception and the document is cancelled.
            If CDbl(PAr(4)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Fondo de Caja en " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(4), 17))
            End If
            If CDbl(PAr(5)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Fondo de Caja en " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(5), 17))
            End If
            If CDbl(PAr(6)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Fondo de Caja en " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(6), 17))
            End If
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            If CDbl(PAr(7)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Saldo Efectivo en " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(7), 17))
            End If
            If CDbl(PAr(8)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Saldo Efectivo en " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(8), 17))
            End If
            If CDbl(PAr(9)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Saldo Efectivo en " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(9), 17))
            End If
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))

            LANNEREL_SendItemDocNofiscal("", "- TOTAL DE TRANSACIONES -")
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))

            ' The base-currency (Mone) income row is printed even when it is zero; only the Monex1
            ' and Monex2 rows depend on the amount.
            LANNEREL_SendItemDocNofiscal("", Left("Total Ingresos " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(13), 17))
            If CDbl(PAr(14)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total Ingresos " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(14), 17))
            End If
            If CDbl(PAr(15)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total Ingresos " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(15), 17))
            End If

            ' As with income, the Mone outgoings row is unconditional, while the other two
            ' currencies appear only when positive.
            LANNEREL_SendItemDocNofiscal("", Left("Total Salidas " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(16), 17))
            If CDbl(PAr(17)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total Salidas " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(17), 17))
            End If
            If CDbl(PAr(18)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total Salidas " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(18), 17))
            End If
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            LANNEREL_SendItemDocNofiscal("", "- CUADRE DE CAJA -")
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))

            If CDbl(PAr(19)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Efectivo " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(19), 17))
            End If
            If CDbl(PAr(20)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Efectivo " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(20), 17))
            End If
            If CDbl(PAr(21)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Efectivo " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(21), 17))
            End If

            If CDbl(PAr(22)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Débito " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(22), 17))
            End If
            If CDbl(PAr(23)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Débito " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(23), 17))
            End If
            If CDbl(PAr(24)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Débito " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(24), 17))
            End If

            If CDbl(PAr(25)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Crédito " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(25), 17))
            End If
            If CDbl(PAr(26)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Crédito " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(26), 17))
            End If
            If CDbl(PAr(27)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Tarjetas Crédito " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(27), 17))
            End If

            If CDbl(PAr(28)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Transferencias " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(28), 17))
            End If
            If CDbl(PAr(29)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Transferencias " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(29), 17))
            End If
            If CDbl(PAr(30)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Transferencias " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(30), 17))
            End If

            ' Pago Movil fields 37-39 print before fields 31-34, so the printed order does not
            ' follow the index order.
            If CDbl(PAr(37)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Pago Movil " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(37), 17))

            End If
            If CDbl(PAr(38)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Pago Movil " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(38), 17))

            End If
            If CDbl(PAr(39)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Pago Movil " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(39), 17))

            End If

            If CDbl(PAr(31)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Por Cobrar" + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(31), 17))
            End If
            If CDbl(PAr(32)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Notas de Crédito " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(32), 17))
            End If
            If CDbl(PAr(33)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Cheques " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(33), 17))
            End If
            If CDbl(PAr(34)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Retenciones " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(34), 17))
            End If
            LANNEREL_SendItemDocNofiscal("", StrDup(isizes, "-"))
            ' The Mone balance total reads field 36, while the Monex1 and Monex2 totals read
            ' fields 10 and 11.
            LANNEREL_SendItemDocNofiscal("", Left("Total cuadre " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(36), 17))

            If CDbl(PAr(10)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total cuadre " + Monex1.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(10), 17))
            End If
            If CDbl(PAr(11)) > 0 Then
                LANNEREL_SendItemDocNofiscal("", Left("Total cuadre " + Monex2.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(11), 17))
            End If


            ' The grand total, field 12, always prints and is labelled with the base currency.
            LANNEREL_SendItemDocNofiscal("", Left("Totalizado todo en " + Mone.ToString() + Space(isizes), isizes - 18) + " " + Right(Space(17) + " " + PAr(12), 17))


            ' The result of the close decides the return value. On failure the printer status is
            ' read before the port is closed.
            Resu = LANNEREL_CloseDocNofiscal("   ")
            Dim Resu2 As Boolean = False
            If Not (Resu) Then

                LANNEREL_GetReadStatus()
                Resu2 = False

            Else
                Resu2 = True


            End If
            ' Closes the port on both the success and the failure path.
            LANNEREL_Closeport()

            Return Resu2
        Catch ex As Exception
            ' Cancelling the transaction before closing the port stops the printer from holding an
            ' open document.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            Call LANNEREL_CancelTR()
            Call LANNEREL_Closeport()
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints a title, header lines and one text row per grid row. MatricesDatos gives the grid
    ''' column index of each printed column; MsizesDatos gives its width as a percentage of isizes
    ''' and needs at least as many entries.
    ''' </summary>
    Friend Function LANNEREL_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean
        ' Dblinea must be a DataGridView. This cast and LANNEREL_Iniciopts run before the Try, so
        ' a failure in either reaches the caller and no cleanup runs.
        Dim Dbx As DataGridView = CType(Dblinea, DataGridView)
        Dim Resu As Boolean = False
        Call LANNEREL_Iniciopts()


        Try
            Resu = LANNEREL_HeaderDocNofiscal()
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If

            Resu = LANNEREL_OpenDocNofiscal("")
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If
            Dim PAr() As String
            PAr = Split(HeadersSTR, "|")

            Resu = LANNEREL_SendItemDocNofiscal("efeNegJuCeDNF", Left(TituloSTR, isizes))
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If
            ' Empty header segments, such as those made by a leading, trailing or doubled "|", are
            ' skipped. Each remaining segment is cut to isizes.
            For i As Integer = 0 To UBound(PAr)
                If PAr(i) <> "" Then
                    LANNEREL_SendItemDocNofiscal("", Left(PAr(i), isizes))
                End If
            Next
            Dim PosDatos As Integer
            PosDatos = UBound(MatricesDatos)
            ' One buffer holds the cell texts and is overwritten for each row.
            Dim datosCEl(PosDatos) As String
            For i As Integer = 0 To Dbx.Rows.Count - 1
                Dim linseq As String = ""
                For cel As Integer = 0 To PosDatos
                    'Sacar Longitudes
                    Dim LongitudParaCAda As Integer = MsizesDatos(cel)
                    Dim celda As Integer = MatricesDatos(cel)
                    ' A zero percentage is raised to 1. At isizes 40 that still gives CInt(0.4) =
                    ' 0, so the column prints as an empty string followed only by its separator
                    ' space.
                    If LongitudParaCAda = 0 Then
                        LongitudParaCAda = 1
                    End If
                    Dim porc As Double = 0
                    porc = isizes / 100
                    ' Worked example: isizes 40 and 25% give porc 0.4 and 25 * 0.4 = 10
                    ' characters; 12% gives CInt(4.8) = 5.
                    Dim porchar As Integer = CInt(LongitudParaCAda * porc)
                    Dim isnumber As Boolean = True
                    ' Numeric cell values are right-aligned and all others left-aligned; both are
                    ' padded or cut to porchar.
                    If IsNumeric(Dbx.Item(celda, i).Value) Then
                        datosCEl(cel) = Right(Space(porchar) & Dbx.Item(celda, i).Value, porchar)
                    Else
                        datosCEl(cel) = Left(Dbx.Item(celda, i).Value & Space(porchar), porchar)
                    End If
                    ' Each column adds one space and the line is not cut to isizes. Three columns
                    ' of 30, 40 and 30 percent at isizes 40 give 12 + 16 + 12 + 3 = 43 characters.
                    linseq = linseq & datosCEl(cel) & Space(1)
                Next
                ' Row results are not checked; only the closing command decides the return value.
                LANNEREL_SendItemDocNofiscal("", linseq)

            Next

            Resu = LANNEREL_CloseDocNofiscal("   ")
            Dim Resu2 As Boolean = False
            If Not (Resu) Then

                LANNEREL_GetReadStatus()
                Resu2 = False

            Else
                Resu2 = True


            End If
            LANNEREL_Closeport()

            Return Resu2
        Catch ex As Exception
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Exclamation, "Error al imprimir")
            Call LANNEREL_CancelTR()
            Call LANNEREL_Closeport()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' detmon is a path to a text file whose lines are printed, each cut to isizes. Returns False
    ''' without touching the printer when the path is empty, the file does not exist or nothing was
    ''' read.
    ''' </summary>
    Friend Function LANNEREL_ReciboPOS(ByVal detmon As String, ByVal isizes As Short) As Boolean
        Dim Resu As Boolean = False
        Dim nowCont As Integer
        ' Exit Function returns the default False; a Nothing path also matches vbNullString here.
        If detmon = vbNullString Then
            Exit Function
        End If
        Try
            Dim Cfaild As String
            Cfaild = detmon
            If Not (My.Computer.FileSystem.FileExists(Cfaild)) Then
                Return False
            End If
            Dim sourceFile As New System.Text.StringBuilder()
            sourceFile.Length = 0
            Dim sLine As String

            Try
                'Abrir el archivo
                FileOpen(1, Cfaild, OpenMode.Input)
                Dim DatosCob(6) As String
                Do While Not EOF(1)
                    sLine = LineInput(1)
                    sourceFile.Append(sLine & "|")
                Loop

                'Cerrar fichero
                FileClose(1)

            Catch ex As Exception
                ' A read error keeps the lines already gathered; Finally still closes the file.
                Exit Try
            Finally
                FileClose(1)
            End Try

            ' An empty or unreadable file ends the method here, before the printer is initialised.
            If sourceFile.ToString = vbNullString Then Exit Function
            Dim DatosCobro() As String
            ' Worked example: lines "A" and "B" give "A|B|", and the added "|" makes "A|B||",
            ' which splits into A, B, "", "". A "|" inside a file line also splits that line into
            ' two printed lines.
            DatosCobro = Split(sourceFile.ToString & "|", "|")
            ' Here the printer is initialised only after the file has been loaded, unlike the
            ' other two methods.
            Call LANNEREL_Iniciopts()

            Resu = LANNEREL_HeaderDocNofiscal()
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If


            Resu = LANNEREL_OpenDocNofiscal("")
            If Not (Resu) Then
                Call LANNEREL_Closeport()
                Return False
            End If

            ' The bound stops one short of the last element. For the "A|B||" example it prints A,
            ' B and one blank line.
            For i As Integer = 0 To UBound(DatosCobro) - 1

                Resu = LANNEREL_SendItemDocNofiscal("", Left(DatosCobro(i), isizes))
                If Not (Resu) Then
                    nowCont = nowCont + 1
                End If
            Next
            ' A padding line of spaces is sent before the document is closed.
            LANNEREL_SendItemDocNofiscal("", "     ")

            ' As in the other methods, only the close result sets the return value; failed item
            ' lines are counted but do not cause False.
            Resu = LANNEREL_CloseDocNofiscal("   ")
            Dim Resu2 As Boolean = False
            If Not (Resu) Then

                LANNEREL_GetReadStatus()
                Resu2 = False

            Else
                Resu2 = True


            End If
            LANNEREL_Closeport()

            Return Resu2
        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            Call LANNEREL_CancelTR()
            Call LANNEREL_Closeport()
            Return False

        End Try
    End Function
End Class
