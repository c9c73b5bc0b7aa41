' Draws one page of an order ticket onto a System.Drawing print page, with the signature of a
' PrintPage handler, which the printing framework calls again for as long as it sets HasMorePages
' to True. Each call draws the header, the customer block and the column titles, then prints item
' rows starting at the class-level index ItemsImpresos until that index passes MaximoTotal or Cory
' reaches the bottom margin. Position and progress live in shared fields (Cory, CorX,
' ItemsImpresos), so a page that breaks mid-list leaves the index where the next call resumes. The
' page that finishes the items also draws totals, messages and an optional barcode, then resets
' those fields for the next job. Ticket width comes from TipoTicket, and most optional sections
' are switched by entries of Plt_Opciones.
Option Strict Off
Option Explicit On

Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Clinicas.ModMain
Imports PrtFiscal_DevPrSeInst.PrinterClass

Partial Public Class Facturacion

    ''' <summary>
    ''' The sender argument is not read. Everything drawn comes from class fields and ev.Graphics,
    ''' and the method's only effects are the drawing, the updated fields and ev.HasMorePages.
    ''' </summary>
    Private Sub PedidoTicket(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim PrintFont1 As System.Drawing.Font
        PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Bold)

        ' Drawing at the point (MSx, y) with format1's Far alignment makes MSx the right edge of
        ' the text, so amounts line up on the right. formatL centers text inside a rectangle, and
        ' NoClip lets the text show even though those rectangles are only 5 units tall.
        Dim format1 As New StringFormat
        Dim formatL As New StringFormat(StringFormatFlags.NoClip)
        Dim format3 As New StringFormat(StringFormatFlags.NoClip)
        formatL.Alignment = StringAlignment.Center
        format3.Alignment = StringAlignment.Near
        format1.Alignment = StringAlignment.Far

        ' Each unit of Plt_Opciones(17) moves the first line down 20 units, so a value of 3 starts
        ' drawing at y = 60. The Else branch at the end sets the same offset again.
        Cory = Plt_Opciones(17) * 20
        CorX = 0
        Dim MS = 40
        Dim MSx = 280
        ' MS is a character budget used to cut strings with Left and to size the dash rules. MSx
        ' is the x of the right edge. A TipoTicket of 0 gives 40 characters over 280 units, and
        ' any other value gives 30 characters over 190 units.
        If TipoTicket = 0 Then
            MSx = 280
            MS = 40
        Else
            MSx = 190
            MS = 30
        End If
        If Plt_Opciones(3) = 1 Then
            ' The header routine receives the current position and returns the y below what it
            ' drew, so the lines below flow under it. When Plt_Opciones(3) is not 1, the body
            ' starts at the offset set above.
            Cory = TituloFacturaTicket_Best(ev, Cory, CorX, MS, MSx, CByte(Val(Plt_Opciones(44))))
        End If

        PrintFont1 = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString(Microsoft.VisualBasic.Left(det_pago1.ToString() & " # " & PedNum1, MS), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
        ' Cory advances even when the order-number line is skipped, so a blank row stays in its
        ' place.
        Cory += PrintFont1.GetHeight(ev.Graphics) + 2

        PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Fecha: " + FechaEmite1.ToString(), MS), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
        Cory += PrintFont1.GetHeight(ev.Graphics) + 2

        ' In VB, comparing a String with Nothing treats Nothing as empty, so this check and the
        ' similar ones below test for non-empty text. The whole customer block, including address
        ' and phone, depends on clinti1 being non-empty.
        If clinti1.ToString() <> Nothing Then
            PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(ClienteSTR.ToString(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2

            PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString().ToUpper(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString() + " " + cii1.ToString().ToUpper(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2
            If diri1.ToString() <> Nothing Then
                PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Regular)

                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DIRECCION: " + diri1.ToString(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                Cory += PrintFont1.GetHeight(ev.Graphics) + 2

                ' The address wraps to at most one extra line. The first line holds the
                ' 11-character "DIRECCION: " prefix plus MS-11 address characters, so the second
                ' line starts at character MS-10. With MS = 40, a 75-character address prints
                ' characters 1–29, then 30–69, and the rest is not shown.
                If Len(diri1.ToString()) > MS - 11 Then
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString(), MS - 10, MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                End If
            End If

            If tili1.ToString() <> Nothing Then
                PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)

                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("TELEFONO: " + tili1.ToString(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                Cory += PrintFont1.GetHeight(ev.Graphics) + 2

            End If

        End If

        PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)

        ' The seller line needs both a non-empty vendedor1 and Plt_Opciones(5) = 1. VB's And
        ' evaluates both sides.
        If vendedor1.ToString() <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Vendedor: " + vendedor1.ToString(), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2
        End If
        If OperadorDiariodeTurno <> Nothing Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Operador: " + OperadorDiariodeTurno, MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2
        End If

        ' The dash rule is centered across the full width MSx. The 5-unit height matters only
        ' because NoClip keeps the text from being cut.
        Dim rectX As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, Cory, MSx, 5)
        ev.Graphics.DrawString(Microsoft.VisualBasic.StrDup(MS, "-"), PrintFont1, System.Drawing.Brushes.Black, rectX, formatL)
        Cory += PrintFont1.GetHeight(ev.Graphics)
        PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        Dim Titulos As String = "Descripción"
        ev.Graphics.DrawString(Titulos, PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
        ' The price heading uses the same switch, Plt_Opciones(31), as the per-row amount drawn
        ' further down, so the heading and the column appear together.
        If Plt_Opciones(31) = 1 Then ev.Graphics.DrawString("PRECIOS " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
        Cory += PrintFont1.GetHeight(ev.Graphics)
        PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        rectX = New System.Drawing.Rectangle(0, Cory, MSx, 5)
        ev.Graphics.DrawString(Microsoft.VisualBasic.StrDup(MS, "-"), PrintFont1, System.Drawing.Brushes.Black, rectX, formatL)
        Cory += PrintFont1.GetHeight(ev.Graphics)


        ' Rows are printed from the persisted ItemsImpresos onward, and MaximoTotal is the last
        ' index printed, inclusive. The guard at the top stops the loop when a call starts with
        ' the index already past the end.
        Do
            If ItemsImpresos > MaximoTotal Then
                Exit Do
            End If


            Dim det As String = ""
            If Plt_Opciones(10) = 1 Then
                ' A lot line is built only when Plt_Opciones(10) is 1 and both columns 18 and 19
                ' of the row are non-empty.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    det = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If

            End If
            Dim Linea1 As String = Objtt(1, ItemsImpresos).Value & " " & Objtt(2, ItemsImpresos).Value
            ' The first line of a row joins columns 0 and 6 with column 3. Column 3 is passed
            ' through LTmonedaCH with MonedaSe and then formatted by My_Formati with decTot
            ' decimals, the same path every amount on the ticket takes.
            Dim LineaC As String = " " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString() & " " & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(3, ItemsImpresos).Value, MonedaSe.ToString()), decTot, 1)
            ev.Graphics.DrawString(LineaC, PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics)
            ' Padding with spaces and then cutting makes Lineaa exactly MS-14 characters, leaving
            ' the right side for the amount drawn right-aligned at MSx. With MS = 40 that gives 26
            ' characters, and a 35-character description continues from character 27 on the next
            ' line.
            Dim Lineaa As String = Microsoft.VisualBasic.Left(Linea1 + Microsoft.VisualBasic.Space(MS - 14), MS - 14)
            ev.Graphics.DrawString(Lineaa, PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            If Plt_Opciones(31) = 1 Then
                Dim tc As String = My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(4, ItemsImpresos).Value, MonedaSe.ToString()), decTot, 1)
                ev.Graphics.DrawString(tc, PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
            End If
            ' There is only one continuation line. Mid takes up to MS characters starting at
            ' MS-13, so text past that point is not printed.
            If Linea1.Length > MS - 14 Then
                Cory += PrintFont1.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(Linea1, MS - 13, MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            End If
            If det <> "" Then
                Cory += PrintFont1.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(det, 90), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                ItemsActuales += 1
            End If

            ' The discount line needs column 16 to be numeric and positive and Plt_Opciones(50) to
            ' be 1. The IsNumeric check comes first, so CDbl is never given a blank or non-numeric
            ' cell. The "00.00" format pads the value, so 5 prints as "05.00".
            If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left("** Descuento ** " + Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), MS), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                End If
            End If
            ' Cory moves below the row plus 2 units, and the index advances before the page check.
            ' That way a break always resumes at the next unprinted row.
            Cory += PrintFont1.GetHeight(ev.Graphics) + 2
            ItemsImpresos += 1
            ' A page ends when the next row would start at or below the bottom margin, or when the
            ' last row is done. Or evaluates both conditions.
            If Cory >= ev.MarginBounds.Bottom Or ItemsImpresos > MaximoTotal Then

                Exit Do
            End If

        Loop
        ' This notice is outside the final If, so it is printed in light gray, centered in a
        ' two-line box, on every page, including pages that break mid-list.
        Dim RectF4 As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, Cory, MSx, PrintFont1.GetHeight(ev.Graphics) * 2)
        ev.Graphics.DrawString("PEDIDO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", PrintFont1, System.Drawing.Brushes.LightGray, RectF4, formatL)
        Cory += PrintFont1.GetHeight(ev.Graphics) * 2
        ' The totals, messages and barcode print only once the item index has passed MaximoTotal.
        ' Otherwise the Else branch asks for another page, and the whole handler runs again from
        ' the header.
        If ItemsImpresos > MaximoTotal Then
            If CuponDesco.ToString() <> "" Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CuponDesco.ToString(), 90), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                Cory += PrintFont1.GetHeight(ev.Graphics)
            End If

            ' The totals block appears only when Plt_Opciones(55) is 1. It opens with a dash rule
            ' and two line heights of space, and every amount below goes through the same
            ' conversion and formatting as the item rows.
            If Plt_Opciones(55) = 1 Then
                rectX = New System.Drawing.Rectangle(0, Cory, MSx, 5)
                ev.Graphics.DrawString(Microsoft.VisualBasic.StrDup(MS, "-"), PrintFont1, System.Drawing.Brushes.Black, rectX, formatL)
                Cory += PrintFont1.GetHeight(ev.Graphics)
                Cory += PrintFont1.GetHeight(ev.Graphics)

                PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                ev.Graphics.DrawString("SUB TOTAL " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                Cory += PrintFont1.GetHeight(ev.Graphics)
                ' Each of these rows is printed only for a positive value. The discount and
                ' surcharge labels include the percentages prdes1 and prRec1.
                If Tot_Desc1 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("DESCUENTOS " & prdes1 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                End If

                If Tot_Recargo1 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("RECARGOS " & prRec1 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                End If

                If Be > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("T. EXENTO " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                End If
                If I1 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("B.I. " & Iva1 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString() & " " & Iva1 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)

                End If
                If I2 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("B.I. " & Iva2 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString() & " " & Iva2 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)

                End If
                If I3 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("B.I. " & Iva3 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

                    ev.Graphics.DrawString(IVApais.ToString() & " " & Iva3 & " % " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)

                End If
                ' B4 gets a single "B.I." row, labelled with DevTaxNameSTR(4) instead of a
                ' percentage.
                If B4 > 0 Then
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                    ev.Graphics.DrawString("B.I. " + DevTaxNameSTR(4) + " " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                    PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)

                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                End If

                PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
                ev.Graphics.DrawString("TOTAL " + MonedaSe.ToString(), PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
                PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString()), decTot, 1), PrintFont1, System.Drawing.Brushes.Black, MSx, Cory, format1)
                ' The gap before the "=" rule is Plt_Opciones(60) line heights. A value of 0 puts
                ' the rule at the same y as the total.
                Cory += (PrintFont1.GetHeight(ev.Graphics) * Plt_Opciones(60))
                rectX = New System.Drawing.Rectangle(0, Cory, MSx, 5)
                ev.Graphics.DrawString(Microsoft.VisualBasic.StrDup(MS, "="), PrintFont1, System.Drawing.Brushes.Black, rectX, formatL)
                Cory += PrintFont1.GetHeight(ev.Graphics)
                If Plt_Opciones(2) = 1 Then

                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
                    Dim RectF3 As System.Drawing.Rectangle = New System.Drawing.Rectangle(CorX, Cory, MSx, (PrintFont1.GetHeight(ev.Graphics) * 2))
                    ' Num2Text renders the converted total in words, left-aligned and wrapped
                    ' inside a two-line box. Cory skips exactly two lines, whatever the length of
                    ' the text.
                    ev.Graphics.DrawString("Son " + MonedaSe.ToString() + " " + Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString())), PrintFont1, System.Drawing.Brushes.Black, RectF3, format3)
                    Cory += PrintFont1.GetHeight(ev.Graphics) * 2
                End If


                If Plt_Opciones(56) = 1 Then
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    ' The box height for this text is chosen by its length. It is 20 units up to
                    ' 60 characters, 40 up to 80, and 60 beyond that. Cory then advances by the
                    ' height minus 20, so a 70-character text gets a 40-unit box and adds 20
                    ' units.
                    Dim Coletilla0 = ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF)
                    Dim MSw As Integer = 20
                    If Coletilla0.Length > 60 Then MSw = 40
                    If Coletilla0.Length > 80 Then MSw = 60
                    Dim RectF2 As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, Cory, MSx, MSw)
                    PrintFont1 = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
                    ev.Graphics.DrawString(Coletilla0, PrintFont1, System.Drawing.Brushes.Black, RectF2, formatL)
                    Cory += (MSw - 20)

                End If

            End If
            ' This message is printed on the final page whatever Plt_Opciones(55) is, in bold
            ' 8-point at the current Cory.
            If FisMsgDynamic.ToString <> Nothing Then
                Cory += PrintFont1.GetHeight(ev.Graphics)
                PrintFont1 = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            End If
            'AREA DE MENSAJES
            If mensajeNuevo1.ToString() <> "" Then
                Dim ii As Integer
                Dim linea As Integer = 0
                Dim nl As Integer = 0
                ' The loop estimates how many lines the message needs at MS characters per line.
                ' It counts one line at each full line and one more at the end of the text, and
                ' the line after the loop adds a spare. With MS = 40, a 90-character message gives
                ' 3, then 4, so the box is four 9-point lines tall.
                For ii = 0 To Len(mensajeNuevo1.ToString())
                    If linea = MS Or ii = mensajeNuevo1.ToString().Length Then
                        nl = nl + 1
                        linea = 0
                    Else
                        linea = linea + 1
                    End If
                Next

                nl = nl + 1
                PrintFont1 = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                Dim RectF2 As System.Drawing.Rectangle = New System.Drawing.Rectangle(CorX, Cory, MSx, nl * PrintFont1.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(mensajeNuevo1.ToString(), PrintFont1, System.Drawing.Brushes.Black, RectF2, formatL)
                Cory += nl * PrintFont1.GetHeight(ev.Graphics)
            End If
            ' This message is sized with the same line estimate as the previous one and stacked
            ' below it.
            If MensajeEnFacturayNotas.ToString() <> "" Then
                Dim ii As Integer
                Dim linea As Integer = 0
                Dim nl As Integer = 0
                For ii = 0 To Len(MensajeEnFacturayNotas.ToString())
                    If linea = MS Or ii = MensajeEnFacturayNotas.ToString().Length Then
                        nl = nl + 1
                        linea = 0
                    Else
                        linea = linea + 1
                    End If
                Next

                nl = nl + 1
                PrintFont1 = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                Dim RectF2 As System.Drawing.Rectangle = New System.Drawing.Rectangle(CorX, Cory, MSx, nl * PrintFont1.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString(), PrintFont1, System.Drawing.Brushes.Black, RectF2, formatL)
                Cory += nl * PrintFont1.GetHeight(ev.Graphics)
            End If
            Cory += PrintFont1.GetHeight(ev.Graphics)
            ' The approval signature line is drawn in whatever font the preceding section left
            ' set.
            ev.Graphics.DrawString("Aprobado  ...................... ", PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            Cory += PrintFont1.GetHeight(ev.Graphics)
            If Plt_Opciones(16) = 1 Then

                Try

                    'Codigo de barras de despacho
                    Cory += PrintFont1.GetHeight(ev.Graphics)
                    ' The barcode for PedNum1 is 100 by 50 and is centered. Its left edge is at
                    ' MSx/2 - 50, which is 90 on the 280-wide ticket and 45 on the 190-wide one.
                    Dim f4w As Int16 = 100
                    Dim f4h As Int16 = 50
                    Dim f4x As Integer = MSx / 2 - f4w / 2
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + f4x, Cory, f4w, f4h)
                    Cory += f4h
                Catch ex As Exception

                End Try

            End If

            ' Val turns a non-numeric option into 0, giving no trailing space. A single dash is
            ' then drawn at the final y, which is the lowest thing drawn on the ticket.
            Cory += (Val(Plt_Opciones(21)) * PrintFont1.GetHeight(ev.Graphics))
            ev.Graphics.DrawString("-", PrintFont1, System.Drawing.Brushes.Black, 0, Cory)
            ' Resetting the shared fields makes the next print job start at row 0 and at the top.
            ' If ItemsImpresos stayed past MaximoTotal, the next job's loop would exit at once and
            ' print no rows.
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else
            PrintFont1 = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
            CorX = 0
            Cory = Plt_Opciones(17) * 20
            ' ItemsImpresos is left unchanged, so the next call redraws the header and resumes at
            ' the first unprinted row.
            ev.HasMorePages = True
        End If


    End Sub


End Class
