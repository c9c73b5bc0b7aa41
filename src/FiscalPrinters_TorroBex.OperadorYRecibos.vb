' Prints operator cash reports, payment receipts and test text on the printer, and wraps single
' printer commands for items, discounts, document closing, date and time changes and audit
' reports. Text output follows one sequence: RIGAbrirDNF must succeed first, each line is sent
' with RIGTextoNF, and RIGCerrarDNF ends the document, with its result becoming the method's
' return value. Setting and report commands call RIGiniciaPuerto first and then pass formatted
' strings to a command function. Most wrappers treat a reply whose first pipe-delimited field is
' "OK" as success. Exceptions raised inside each method's Try are caught and turned into a False
' result.
Imports System.Data.OleDb
Imports System.Threading
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports PrtFiscal_DevPrSeInst
Partial Public Class FiscalPrinters_TorroBex

    ''' <summary>
    ''' Prints an operator cash report from one pipe-delimited record in parametros, with every line
    ''' up to isizes characters wide. Per-currency lines for Mone, Monex1 and Monex2 print only when
    ''' their amount is above zero. The base-currency totals for income, outgoings, the balance and
    ''' the grand total always print. Returns True only when opening succeeds, every field used
    ''' converts and closing succeeds.
    ''' </summary>
    Friend Function RIG_OPERADOR(ByVal isizes As Short, ByVal parametros As String, ByVal objtt1 As DataGridView, ByVal objtt2 As DataGridView) As Boolean

        If isizes > 70 Then
        Else
        End If

        ' If RIGAbrirDNF fails, nothing is printed and False is returned before the Try, so
        ' RIGCerrarDNF is not called.
        Dim iniciaabrirgaveta As Boolean = RIGAbrirDNF()
        If iniciaabrirgaveta = False Then
            Return False
            Exit Function
        End If
        Try
            Dim partefc2() As String
            ' Fields are pipe-delimited and indexes up to 39 are read, so parametros needs at
            ' least 40 fields. If there are fewer, the exception is caught, RIGCerrarDNF is called
            ' and False is returned.
            partefc2 = Split(parametros, "|")
            ' The title is cut to isizes characters. Field 1 is the operator, and fields 2 and 3
            ' are printed as the start and close values.
            RIGTextoNF(Microsoft.VisualBasic.Left("INFORME OPERADOR " & partefc2(1), isizes))
            If iniciaabrirgaveta = False Then Return False : Exit Function
            RIGTextoNF("Fecha de Reporte: " & Main.LblFecaja.Text)
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            RIGTextoNF("Operador: " & partefc2(1))
            RIGTextoNF("Inicio: " & partefc2(2))
            RIGTextoNF("Cierre: " & partefc2(3))
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            ' Two-column lines share one layout: the label is padded with spaces and cut to isizes
            ' - 18 characters, followed by one space and the value right-aligned in 17 characters,
            ' so each line is exactly isizes wide. With isizes 40 the label gets 22 columns, and
            ' an 8-character value is preceded by 9 spaces. A value longer than 17 keeps only its
            ' last 17 characters. An isizes below 18 gives Left a negative length, which throws
            ' and ends in the Catch.
            If ModMain.DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("TASA DE CAMBIO " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & ModMain.My_Formati(ModMain.DevMonedaValorcambioInternaDBL(Monex1.ToString), decTot, 1), 17))
            If ModMain.DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("TASA DE CAMBIO " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & ModMain.My_Formati(ModMain.DevMonedaValorcambioInternaDBL(Monex2.ToString), decTot, 1), 17))
            ' One separator is printed if either exchange-rate line above was printed.
            If ModMain.DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Or ModMain.DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            ' Each amount field is compared with 0 after an implicit string-to-number conversion.
            ' A field that isn't numeric throws, so printing stops partway, RIGCerrarDNF runs in
            ' the Catch and False is returned. Fields 4, 5 and 6 are in Mone, Monex1 and Monex2,
            ' and the groups 7-9, 13-15, 16-18, 19-21 through 28-30 and 37-39 keep that same
            ' currency order.
            If partefc2(4) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(4), 17))
            If partefc2(5) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(5), 17))
            If partefc2(6) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(6), 17))
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            If partefc2(7) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(7), 17))
            If partefc2(8) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(8), 17))
            If partefc2(9) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(9), 17))
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            RIGTextoNF("- TOTAL DE TRANSACIONES -")
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            ' The base-currency income line (field 13) and outgoings line (field 16) print even
            ' when zero. Only their Monex1 and Monex2 counterparts are filtered.
            RIGTextoNF(Microsoft.VisualBasic.Left("Total Ingresos " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(13), 17))
            If partefc2(14) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total Ingresos " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(14), 17))
            If partefc2(15) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total Ingresos " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(15), 17))
            RIGTextoNF(Microsoft.VisualBasic.Left("Total Salidas " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(16), 17))
            If partefc2(17) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total Salidas " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(17), 17))
            If partefc2(18) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total Salidas " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(18), 17))
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            RIGTextoNF("- CUADRE DE CAJA -")
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            If partefc2(19) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Efectivo " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(19), 17))
            If partefc2(20) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Efectivo " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(20), 17))
            If partefc2(21) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Efectivo " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(21), 17))
            If partefc2(22) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(22), 17))
            If partefc2(23) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(23), 17))
            If partefc2(24) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(24), 17))
            If partefc2(25) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(25), 17))
            If partefc2(26) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(26), 17))
            If partefc2(27) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(27), 17))
            If partefc2(28) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Transferencias " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(28), 17))
            If partefc2(29) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Transferencias " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(29), 17))
            If partefc2(30) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Transferencias " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(30), 17))

            ' The Pago Movil lines, fields 37 to 39, print before fields 31 to 34, so print order
            ' does not follow field order. Fields 31 to 34 exist only in the base currency Mone.
            If partefc2(37) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Pago Movil " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(37), 17))
            If partefc2(38) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Pago Movil " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(38), 17))
            If partefc2(39) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Pago Movil " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(39), 17))
            If partefc2(31) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Por Cobrar " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(31), 17))
            If partefc2(32) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Notas de Crédito " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(32), 17))
            If partefc2(33) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Cheques " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(33), 17))
            If partefc2(34) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Retenciones " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(34), 17))

            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            ' Field 36 is the balance total in Mone and always prints. Fields 10 and 11 hold the
            ' Monex1 and Monex2 totals, and field 12 is the overall total in Mone. Fields 0 and 35
            ' are never printed.
            RIGTextoNF(Microsoft.VisualBasic.Left("Total cuadre " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(36), 17))
            If partefc2(10) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total cuadre " & Monex1.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(10), 17))
            If partefc2(11) > 0 Then RIGTextoNF(Microsoft.VisualBasic.Left("Total cuadre " & Monex2.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(11), 17))
            RIGTextoNF(Microsoft.VisualBasic.Left("Totalizado todo en " & Mone.ToString & Microsoft.VisualBasic.Space(isizes), (isizes - 18)) + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & " " & partefc2(12), 17))

            ' The report's result is the closing result, so a failed close returns False even
            ' though every line was sent.
            iniciaabrirgaveta = RIGCerrarDNF()
            If iniciaabrirgaveta = False Then Return False : Exit Function
            Return True
        Catch ex As Exception
            RIGCerrarDNF()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Prints a receipt from one tab-delimited record in detmon, with each line cut to isizes
    ''' characters. Indexes 0 to 9 are read, so detmon needs at least ten fields; with fewer, the
    ''' Catch calls RIGCerrarDNF and returns False. Field 2 is the payer, fields 3 and 1 the
    ''' identifiers, 0 the concept, 4 the document number and 8 the amount paid. Fields 5 and 6 are
    ''' the initial debt and the value printed after "Del:", and field 9 is the payment form.
    ''' </summary>
    Friend Function RIG_ReciboPos(ByVal detmon As String, ByVal isizes As Short) As Boolean

        If isizes > 70 Then
        Else
        End If

        Dim iniciaabrirgaveta As Boolean = RIGAbrirDNF()
        If iniciaabrirgaveta = False Then
            Return False
            Exit Function
        End If
        Try
            ' Split replaces this 13-element array, so the field count comes from detmon and not
            ' from this declaration.
            Dim partefc2(12) As String
            ' A Nothing or empty detmon calls RIGCerrarDNF and leaves the Try. The function then
            ' returns False without printing.
            If detmon = Nothing Then RIGCerrarDNF() : Exit Try

            partefc2 = Split(detmon, Chr(9))
            RIGTextoNF("RECIBO")
            RIGTextoNF(Microsoft.VisualBasic.StrDup(isizes, "-"))
            RIGTextoNF("   Hemos recibido de:")
            RIGTextoNF(Microsoft.VisualBasic.Left(partefc2(2).ToUpper, isizes))
            ' IDpais supplies the label printed in front of field 3.
            RIGTextoNF(Microsoft.VisualBasic.Left(IDpais.ToString & ": " & partefc2(3).ToUpper & "  ID " & partefc2(1), isizes))
            RIGTextoNF(Microsoft.VisualBasic.Left("Por concepto de: " & partefc2(0).ToUpper, isizes))
            RIGTextoNF(Microsoft.VisualBasic.Left("Documento #: " & partefc2(4).ToUpper & " Por " & Mone.ToString & partefc2(8), isizes))
            RIGTextoNF(Microsoft.VisualBasic.Left("Deuda Inicial " & Mone.ToString & partefc2(5).ToUpper & ", Del: " & partefc2(6), isizes))
            ' The current-debt line prints only when field 7 is numeric, and a non-numeric field 8
            ' counts as 0. For example, field 7 = 100 and field 8 = 30 print 70, formatted by
            ' My_Formati with decTot.
            If IsNumeric(partefc2(7)) Then
                Dim montoinicial As Double = partefc2(7)
                Dim montoactual As Double
                If IsNumeric(partefc2(8)) Then
                    montoactual = partefc2(8)
                Else
                    montoactual = 0
                End If
                RIGTextoNF(Microsoft.VisualBasic.Left("Deuda Actual " & Mone.ToString & My_Formati((montoinicial - montoactual), decTot, 0), isizes))
            End If

            RIGTextoNF("                       ")
            RIGTextoNF(Microsoft.VisualBasic.Left("Forma de Pago: " & partefc2(9).ToUpper, isizes))
            RIGTextoNF("     ")
            RIGTextoNF("Firma")
            RIGTextoNF("Sello")

            iniciaabrirgaveta = RIGCerrarDNF()
            If iniciaabrirgaveta = False Then Return False : Exit Function
            Return True
        Catch ex As Exception
            RIGCerrarDNF()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Prints TextTest followed by a fixed identification line, using the same open, write and
    ''' close sequence as the reports. An exception inside the Try returns False directly, with no
    ''' call to RIGCerrarDNF.
    ''' </summary>
    Friend Function RIGPrintText(ByVal TextTest As String) As Boolean

        Dim iniciaabrirgaveta As Boolean = RIGAbrirDNF()
        If iniciaabrirgaveta = False Then
            Return False
            Exit Function
        End If

        Try
            RIGTextoNF(TextTest)

            If iniciaabrirgaveta = False Then Return False : Exit Function
            RIGTextoNF("Sistemas DordaBex - Clinicas ".ToString & " " & "1.1.18".ToString)

            iniciaabrirgaveta = RIGCerrarDNF()
            If iniciaabrirgaveta = False Then Return False : Exit Function
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Calls RIGiniciaPuerto, then builds comma-free strings from the string form of t1, t2 and t3.
    ''' It returns False on both the normal and the exception path, and the exception path also
    ''' shows a message box.
    ''' </summary>
    Friend Function RIG_CambiatasasIval(ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean
        RIGiniciaPuerto()
        Try

            Dim tazaact As String
            tazaact = Replace(t1, ",", "")
            Dim tazaact2 As String
            tazaact2 = Replace(t2, ",", "")
            Dim tazaact3 As String
            tazaact3 = Replace(t3, ",", "")


            Return False

        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reformats the date and time and sends them with CambioFechaHora. Success requires the whole
    ''' reply to equal "OK", unlike the pipe-split replies checked by the other wrappers.
    ''' </summary>
    Friend Function RIG_CambiarFecha(ByVal cfecha As String, ByVal chora As String) As Boolean
        RIGiniciaPuerto()
        Try
            ' After the slashes are removed, the first four and last two characters are kept, so
            ' dd/mm/yyyy input such as ab/cd/efgh becomes abcdgh. No parsing is done, so input in
            ' another layout yields other characters.
            cfecha = Replace(cfecha, "/", "")
            cfecha = Left(cfecha, 4) & Right(cfecha, 2)
            ' Colons are removed and only the first four characters kept, so hh:mm:ss becomes hhmm
            ' and the seconds are dropped.
            chora = Replace(chora, ":", "")
            chora = Left(chora, 4)


            Dim mresp As String = CambioFechaHora(cfecha, chora)

            ' The reply is checked only after a 700 ms pause, which blocks the calling thread.
            Thread.Sleep(700)
            If mresp = "OK" Then Return True : Exit Function
            Return False
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends DescuentoX with the product and quantity, and returns True only for a reply equal to
    ''' "OK". Any other reply reaches End Function without a Return and so yields the Boolean
    ''' default, False.
    ''' </summary>
    Private Function RIG_DescuentoPorcen(ByVal nprod As String, ByVal ncanti As String, ByVal nprecio As String) As Boolean
        Try
            Dim respabre As String = DescuentoX(nprod, ncanti)
            If respabre = "OK" Then Return True
            Dim descuentopro(3) As String

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends one item with ItemFiscaL and succeeds when the first pipe-delimited field of the reply
    ''' is "OK". Any other reply, or an exception, returns False.
    ''' </summary>
    Private Function RIG_ItemProd(ByVal nprod As String, ByVal ncanti As String, ByVal nprecio As String, ByVal niva As String) As Boolean
        Try
            Dim respabre As String = ItemFiscaL(nprod, ncanti, nprecio, niva)
            Dim ArregloItem() As String
            ArregloItem = Split(respabre, "|")
            If ArregloItem(0) = "OK" Then
                Return True : Exit Function
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Closes through CerrarDocFiscalParcialmente. Only an exception shows a message box; a reply
    ''' other than "OK" returns False silently.
    ''' </summary>
    Private Function RIG_CierreParcial() As Boolean
        Try

            Dim irespuesta As String = CerrarDocFiscalParcialmente()
            Dim ArregloItem() As String
            ArregloItem = Split(irespuesta, "|")
            If ArregloItem(0) = "OK" Then
                Return True : Exit Function
            Else
                Return False : Exit Function
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Closes through CerrarDocFiscal and checks the reply the same way as the partial close, but
    ''' shows no message box on exceptions.
    ''' </summary>
    Friend Function RIG_CierreTotal() As Boolean

        Try
            Dim irespuesta As String = CerrarDocFiscal()
            Dim ArregloItem() As String
            ArregloItem = Split(irespuesta, "|")
            If ArregloItem(0) = "OK" Then
                Return True : Exit Function
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' After RIGiniciaPuerto, requests the audit report for the range zeta1 to zeta2 and passes
    ''' cmdoRDEN unchanged. Success means the first pipe-delimited field of the reply is "OK".
    ''' </summary>
    Friend Function RIGReport_AuditoriaPNumero(ByVal zeta1 As String, ByVal zeta2 As String, ByVal cmdoRDEN As String) As Boolean
        RIGiniciaPuerto()

        Try
            ' Val reads the leading number and Format pads it to four digits. For example, "12"
            ' becomes "0012", text without a leading number becomes "0000", and 12345 keeps all
            ' five digits.
            zeta1 = Format(Val(zeta1), "0000")
            zeta2 = Format(Val(zeta2), "0000")


            Dim mresp As String = RepMemoriaAuditoriaxNumero(zeta1, zeta2, cmdoRDEN)
            ' A 50 ms pause runs on the calling thread before the reply is split.
            Thread.Sleep(50)
            Dim partefc2() As String
            partefc2 = Split(mresp, "|")
            If partefc2(0) = "OK" Then Return True : Exit Function
            Return False
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try
    End Function

End Class
