' Builds fixed-width text reports and sends them line by line to the printer helpers of this
' partial class, and also wraps a few printer commands. The report functions follow one pattern:
' PNPAbrirDNF must return True first, every line then goes through PNPTextoNF, and the result of
' PNPCerrarDNF decides whether True is returned. isizes sets the line width, which is used to
' truncate text and to draw the dashed separators. The command wrappers call PNPiniciaPuerto or a
' command helper directly and treat an "OK" reply as success, either the whole reply or its first
' '|'-separated field. Currency codes, rates and decimals come from ModMain, and the report date
' comes from Main, so those must be set before printing.
Imports System.Drawing.Printing
Imports System.Threading

Partial Public Class FiscalPrinters_Pnp

#Region "Impresoras Fiscales MP-2100 HA"


    ''' <summary>
    ''' Prints the operator cash report from a '|'-delimited string of amounts. The amounts are
    ''' printed as received. Sections print in a fixed order: header, exchange rates, cash float,
    ''' cash balances, transaction totals, then the settlement block and its totals.
    ''' </summary>
    Friend Function PNP_OPERADOR(ByVal isizes As Short, ByVal parametros As String, ByVal objtt1 As DataGridView, ByVal objtt2 As DataGridView) As Boolean

        Dim cajaout As Boolean
        If isizes > 70 Then
        Else
        End If

        ' Opening must succeed before anything is sent. Otherwise the function returns False
        ' before parametros is split.
        cajaout = PNPAbrirDNF()
        If cajaout Then
        Else
            Return False
        End If

        Try
            ' Fields are read by position: 1 operator, 2 start, 3 close, 4-6 cash float, 7-9 cash
            ' balance, 13-18 income and expenses, 19-34 and 37-39 settlement lines, 10-12 and 36
            ' settlement totals. Index 0 is never read, and at least 40 fields are needed. A
            ' missing field, or a non-numeric field compared with > 0, throws, the document is
            ' closed and the function returns False.
            Dim pAc() = Split(parametros, "|")
            PNPTextoNF(Left("INFORME OPERADOR " & pAc(1), isizes))
            ' The report date is taken from the text of a label on the main form, not from the
            ' parameters.
            PNPTextoNF("Fecha de Reporte: " & Main.LblFecaja.Text)
            PNPTextoNF(StrDup(isizes, "-"))

            PNPTextoNF("Operador: " & pAc(1))
            PNPTextoNF("Inicio: " & pAc(2))
            PNPTextoNF("Cierre: " & pAc(3))
            PNPTextoNF(StrDup(isizes, "-"))

            '#Region "Cambio de Monedas"
            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString) > 0 Then
                ' Builds a two-column row of exactly isizes characters. The label is padded with
                ' spaces and cut to isizes-18, then one space follows, then the value is
                ' right-aligned in 17. With isizes 40 the label gets 22 characters, and a value of
                ' 3650.00 is preceded by ten spaces. If isizes is below 18, Left gets a negative
                ' length and throws.
                PNPTextoNF(Left("TASA DE CAMBIO " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & My_Formati(ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString), ModMain.decTot, 1), 17))
            End If
            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString) > 0 Then
                PNPTextoNF(Left("TASA DE CAMBIO " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & My_Formati(ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString), ModMain.decTot, 1), 17))
            End If
            ' The separator prints only when at least one of the two rates is positive. With no
            ' foreign rates the whole section is left out.
            If ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex1.ToString) > 0 Or ModMain.DevMonedaValorcambioInternaDBL(ModMain.Monex2.ToString) > 0 Then
                PNPTextoNF(StrDup(isizes, "-"))
            End If
            '#End Region

            '#Region "Fondo de Caja"

            If pAc(4) > 0 Then
                ' Each amount row prints only when its field is positive, so zero or negative
                ' entries do not appear on the slip.
                PNPTextoNF(Left("Fondo de Caja en " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(4), 17))
            End If
            If pAc(5) > 0 Then
                PNPTextoNF(Left("Fondo de Caja en " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(5), 17))
            End If
            If pAc(6) > 0 Then
                PNPTextoNF(Left("Fondo de Caja en " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(6), 17))
            End If
            PNPTextoNF(StrDup(isizes, "-"))
            '#End Region
            '#Region "Saldos de Efectivo"

            If pAc(7) > 0 Then
                PNPTextoNF(Left("Saldo Efectivo en " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(7), 17))
            End If
            If pAc(8) > 0 Then
                PNPTextoNF(Left("Saldo Efectivo en " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(8), 17))
            End If
            If pAc(9) > 0 Then
                PNPTextoNF(Left("Saldo Efectivo en " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(9), 17))
            End If
            PNPTextoNF(StrDup(isizes, "-"))

            '#End Region
            '#Region "Ingresos del Día"

            PNPTextoNF("- TOTAL DE TRANSACIONES -")
            PNPTextoNF(StrDup(isizes, "-"))

            '#End Region
            '#Region "Totales Ingresos y EGRESOS"

            PNPTextoNF(Left("Total Ingresos " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(13), 17))
            If pAc(14) > 0 Then
                PNPTextoNF(Left("Total Ingresos " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(14), 17))
            End If
            If pAc(15) > 0 Then
                PNPTextoNF(Left("Total Ingresos " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(15), 17))
            End If
            ' As with Total Ingresos above, the base-currency total prints even when it is zero.
            ' Only the two foreign-currency rows depend on a positive value.
            PNPTextoNF(Left("Total Salidas " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(16), 17))
            If pAc(17) > 0 Then
                PNPTextoNF(Left("Total Salidas " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(17), 17))
            End If
            If pAc(18) > 0 Then
                PNPTextoNF(Left("Total Salidas " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(18), 17))
            End If
            PNPTextoNF(StrDup(isizes, "-"))
            '#End Region
            '#Region "TOTAL CUADRE"

            PNPTextoNF("- CUADRE DE CAJA -")
            PNPTextoNF(StrDup(isizes, "-"))
            If pAc(19) > 0 Then
                PNPTextoNF(Left("Efectivo " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(19), 17))
            End If
            If pAc(20) > 0 Then
                PNPTextoNF(Left("Efectivo " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(20), 17))
            End If
            If pAc(21) > 0 Then
                PNPTextoNF(Left("Efectivo " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(21), 17))
            End If
            If pAc(22) > 0 Then
                PNPTextoNF(Left("Tarjetas Débito " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(22), 17))
            End If
            If pAc(23) > 0 Then
                PNPTextoNF(Left("Tarjetas Débito " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(23), 17))
            End If
            If pAc(24) > 0 Then
                PNPTextoNF(Left("Tarjetas Débito " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(24), 17))
            End If

            If pAc(25) > 0 Then
                PNPTextoNF(Left("Tarjetas Crédito " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(25), 17))
            End If
            If pAc(26) > 0 Then
                PNPTextoNF(Left("Tarjetas Crédito " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(26), 17))
            End If
            If pAc(27) > 0 Then
                PNPTextoNF(Left("Tarjetas Crédito " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(27), 17))
            End If
            If pAc(28) > 0 Then
                PNPTextoNF(Left("Transferencias " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(28), 17))
            End If
            If pAc(29) > 0 Then
                PNPTextoNF(Left("Transferencias " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(29), 17))
            End If
            If pAc(30) > 0 Then
                PNPTextoNF(Left("Transferencias " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(30), 17))
            End If
            '' PAGO MOVIL AÑADIDO''
            If pAc(37) > 0 Then
                ' Fields 37-39 print between the transfer rows (28-30) and the rows for 31-34, so
                ' the order on paper differs from the field order.
                PNPTextoNF(Left("Pago Movil " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(37), 17))
            End If
            If pAc(38) > 0 Then
                PNPTextoNF(Left("Pago Movil " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(38), 17))
            End If
            If pAc(39) > 0 Then
                PNPTextoNF(Left("Pago Movil " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(39), 17))
            End If
            '' PAGO MOVIL AÑADIDO''
            If pAc(31) > 0 Then
                ' Fields 31-34 have base-currency rows only, with no foreign-currency variants.
                PNPTextoNF(Left("Por Cobrar" & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(31), 17))
            End If
            If pAc(32) > 0 Then
                PNPTextoNF(Left("Notas de Crédito " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(32), 17))
            End If
            If pAc(33) > 0 Then
                PNPTextoNF(Left("Cheques " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(33), 17))
            End If
            If pAc(34) > 0 Then
                PNPTextoNF(Left("Retenciones " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(34), 17))
            End If

            PNPTextoNF(StrDup(isizes, "-"))
            ' The base-currency settlement total comes from field 36 and always prints. The
            ' foreign totals use fields 10 and 11, and field 12 feeds the final line.
            PNPTextoNF(Left("Total cuadre " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(36), 17))
            If pAc(10) > 0 Then
                PNPTextoNF(Left("Total cuadre " & ModMain.Monex1.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(10), 17))
            End If
            If pAc(11) > 0 Then
                PNPTextoNF(Left("Total cuadre " & ModMain.Monex2.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(11), 17))

            End If
            PNPTextoNF(Left("Totalizado todo en " & ModMain.Mone.ToString & Space(isizes), (isizes - 18)) & " " & Right(Space(17) & " " & pAc(12), 17))
            '#End Region

            cajaout = PNPCerrarDNF()
            ' The close result decides the outcome: a failed close returns False even though every
            ' line was already sent.
            If cajaout Then
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            ' On any exception the document is closed before returning False, and the close result
            ' is ignored.
            PNPCerrarDNF()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a title, the non-empty '|'-separated header lines, then one line per grid row.
    ''' MatricesDatos lists the grid column indices to print. MsizesDatos gives each column's width
    ''' as a percentage of isizes and needs at least as many entries. Dblinea is converted to
    ''' DataGridView before the Try, so an object of another type raises to the caller.
    ''' </summary>
    Friend Function PNP_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos As Integer(), ByVal MsizesDatos As Integer(), ByVal Dblinea As Object) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim uBtt1 As Integer
        Dim NumTemp As String
        Dim sTemp() As String
        Dim cajaout As Boolean
        Dim Dblinedata As DataGridView
        Dblinedata = Dblinea

        cajaout = PNPAbrirDNF()
        If cajaout Then
        Else
            Return False
        End If

        Try

            Dim pAc() = Split(HeadersSTR, "|")
            PNPTextoNF(Left(TituloSTR, isizes))
            ' Empty header fields, such as one after a trailing '|', are skipped rather than
            ' printed as blank lines.
            For i = 0 To UBound(pAc)
                If pAc(i) <> "" Then
                    PNPTextoNF(Left(pAc(i), isizes))
                End If
            Next i
            uBtt1 = UBound(MatricesDatos)
            ReDim sTemp(uBtt1)
            ' Rows.Count includes the grid's new-row placeholder when it is shown, and its Nothing
            ' values print as blank padding.
            For i = 0 To Dblinedata.Rows.Count - 1
                NumTemp = ""
                For j = 0 To uBtt1
                    Dim c1size As Integer = MsizesDatos(j)
                    Dim c1matz As Integer = MatricesDatos(j)
                    Dim n2 As Boolean = False
                    ' A width of 0 is treated as 1 percent.
                    If c1size = 0 Then
                        c1size = 1
                    End If
                    Dim tamcamp1 As Double = isizes / 100
                    ' Width is c1size percent of isizes, converted to Integer with VB rounding.
                    ' With isizes 40 and a width of 25 the cell is 10 characters. 1 percent of 40
                    ' is 0.4, which rounds to 0, so the cell comes out empty.
                    Dim Tamcamp As Integer = c1size * tamcamp1
                    n2 = True
                    ' Values that IsNumeric accepts are right-aligned and all others are
                    ' left-aligned, padded with spaces and cut to the width. An over-long number
                    ' loses its leading digits, and over-long text loses its end.
                    If IsNumeric(Dblinedata(c1matz, i).Value) Then
                        sTemp(j) = Right(Space(Tamcamp) & Dblinedata(c1matz, i).Value, Tamcamp)
                    Else
                        sTemp(j) = Left(Dblinedata(c1matz, i).Value & Space(Tamcamp), Tamcamp)
                    End If
                    ' Each cell is followed by one space, so a row is the sum of the widths plus
                    ' one per column. Four 25 percent columns at isizes 40 make 44 characters.
                    NumTemp = NumTemp & sTemp(j) & Space(1)
                Next j
                PNPTextoNF(NumTemp)
            Next i
            ' A blank line ends the block before the document is closed.
            PNPTextoNF("   ")

            cajaout = PNPCerrarDNF()
            If cajaout Then
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Prints a payment receipt from the tab-separated string detmon. By position: 0 goes on the
    ''' concept line, 2 is the payer line, 1 and 3 go on the identification line, 4 and 8 on the
    ''' document line, 5 and 6 on the initial-debt line, and 9 on the payment line. Fewer than ten
    ''' fields throw, and the function returns False.
    ''' </summary>
    Friend Function PNP_ReciboPos(ByVal detmon As String, ByVal isizes As Short) As Boolean

        If isizes > 70 Then
        Else
        End If

        Dim cajaout As Boolean

        cajaout = PNPAbrirDNF()
        If cajaout Then
        Else
            Return False
        End If

        Try
            Dim AImpr(12) As String

            ' In VB, comparing a String with = Nothing is also true for an empty string. So an
            ' empty detmon also closes the document and returns False.
            If detmon = Nothing Then
                PNPCerrarDNF()
                Return False
            End If

            ' Split replaces the twelve-slot array declared above with one slot per tab-separated
            ' field.
            AImpr = Split(detmon, vbTab)

            PNPTextoNF("RECIBO")
            PNPTextoNF(StrDup(isizes, "-"))
            PNPTextoNF("   Hemos recibido de:")
            PNPTextoNF(Left(AImpr(2).ToUpper, isizes))
            PNPTextoNF(Left(ModMain.IDpais.ToString & ": " & AImpr(3).ToUpper & "  ID " & AImpr(1), isizes))
            PNPTextoNF(Left("Por concepto de: " & AImpr(0).ToUpper, isizes))
            PNPTextoNF(Left("Documento #: " & AImpr(4).ToUpper & " Por " & ModMain.Mone.ToString & AImpr(8), isizes))
            PNPTextoNF(Left("Deuda Inicial " & ModMain.Mone.ToString & AImpr(5).ToUpper & ", Del: " & AImpr(6), isizes))
            ' The balance line appears only when field 7 is numeric, and a non-numeric field 8
            ' counts as 0. For example, 150 and 40 print 110, formatted with decTot decimals.
            If IsNumeric(AImpr(7)) Then
                Dim tota1 As Double = AImpr(7)
                Dim tota2 As Double
                If IsNumeric(AImpr(8)) Then
                    tota2 = AImpr(8)
                Else
                    tota2 = 0
                End If
                PNPTextoNF(Left("Deuda Actual " & ModMain.Mone.ToString & My_Formati(tota1 - tota2, ModMain.decTot, 0), isizes))
            End If
            PNPTextoNF("                       ")

            PNPTextoNF(Left("Forma de Pago: " & AImpr(9).ToUpper, isizes))
            PNPTextoNF("     ")
            PNPTextoNF("Firma")
            PNPTextoNF("Sello")

            cajaout = PNPCerrarDNF()
            If cajaout Then
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends TextTest and then a fixed footer line inside one document opened with PNPAbrirDNF.
    ''' </summary>
    Friend Function PNP_PrintText(ByVal TextTest As String) As Boolean

        Dim cajaout As Boolean

        cajaout = PNPAbrirDNF()
        If cajaout Then
        Else
            Return False
        End If

        Try
            PNPTextoNF(TextTest)
            If cajaout Then
            Else
                Return False
            End If

            PNPTextoNF("Sistemas DordaBex - Clinicas ".ToString & " " & "1.1.18".ToString)
            cajaout = PNPCerrarDNF()
            If cajaout Then
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' PNPiniciaPuerto runs before the Try, so a failure there reaches the caller. Only the later
    ''' steps show the message box on error.
    ''' </summary>
    Friend Function PNP_CambiatasasIval(ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean

        PNPiniciaPuerto()

        Try
            '#region para siglas
            Dim valdolar As String
            Dim valpesos As String
            Dim sres As String


            ' Replace takes a String, so the Double is first converted using the current culture,
            ' and any commas in that text are then removed.
            valdolar = Replace(t1, ",", "")

            valpesos = Replace(t2, ",", "")

            sres = Replace(t3, ",", "")

            '#End Region

            Return False

        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Sets the printer date and time through CambioFechaHora and succeeds only when the reply is
    ''' exactly "OK". PNPiniciaPuerto runs outside the Try, so its errors are not caught here.
    ''' </summary>
    Friend Function PNP_CambiarFecha(ByVal cfecha As String, ByVal chora As String) As Boolean

        PNPiniciaPuerto()
        '' revision de formato 04/07/2024
        Try
            ' For input shaped DD/MM/YYYY, removing the slashes gives DDMMYYYY. Keeping the first
            ' four and the last two characters gives DDMMYY. Input shaped DD/MM/YY gives the same
            ' six characters.
            cfecha = Replace(cfecha, "/", "")
            cfecha = Left(cfecha, 4) & Right(cfecha, 2)
            ' HH:MM:SS becomes HHMMSS, and keeping the first four characters leaves HHMM. HH:MM
            ' gives the same result.
            chora = Replace(chora, ":", "")
            chora = Left(chora, 4)

            Dim stemp1 As String = CambioFechaHora(cfecha, chora) '' revision 03/07/2024
            '' Formato FFMMAAhhmm
            Threading.Thread.Sleep(700)
            ' The 700 ms pause runs before the reply is checked, so every call takes at least that
            ' long, whatever the outcome.
            If stemp1 = "OK" Then
                Return True
            Else
                Return False

            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends one item through ItemFiscaL. Success means the first '|'-separated field of the reply
    ''' is "OK". Any exception gives False with no message.
    ''' </summary>
    Private Function PNP_ItemProd(ByVal nprod As String, ByVal ncanti As String, ByVal nprecio As String, ByVal niva As String) As Boolean

        Dim s1 As String
        Try
            ' Both separators are stripped from the tax rate, so the number of decimals the caller
            ' writes changes the value sent. 16 stays 16, but 16.00 and 16,00 both become 1600,
            ' and 12,5 becomes 125.
            niva = Replace(niva, ",", "")
            niva = Replace(niva, ".", "")

            s1 = ItemFiscaL(nprod, ncanti, nprecio, niva)  '' 03/07/2024
            Dim sob() = Split(s1, "|")
            If sob(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Calls CerrarDocFiscalParcialmente and succeeds only when the first '|'-separated field is
    ''' "OK". Unlike PNP_ItemProd, an exception here also shows a message box.
    ''' </summary>
    Private Function PNP_CierreParcial() As Boolean

        Dim sb As String
        Try
            sb = CerrarDocFiscalParcialmente() '' 03/07/2024

            Dim sob() = Split(sb, "|")
            If sob(0) = "OK" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido un error", MsgBoxStyle.Information, "Respuesta de Impresora")
            Return False
        End Try

    End Function

#End Region
End Class
