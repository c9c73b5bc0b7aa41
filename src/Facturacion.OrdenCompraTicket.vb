' Draws one page of a purchase-order ticket for a narrow receipt printer, as a PrintPage handler
' of the Facturacion class. Each call draws a header block (order number, date, supplier, time,
' seller, payment notes), then item rows from Objtt starting at the shared index ItemsImpresos. It
' stops when all rows up to MaximoTotal are drawn or the bottom margin is reached. The shared
' fields Cory, CorX and ItemsImpresos carry the position and progress between calls. Entries of
' Plt_Opciones, mostly compared with 1, switch sections on and off. Totals, tax bands and the
' amount in words print only on the page where the last row is drawn.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports ZXing, ZXing.Common, ZXing.Rendering

Partial Public Class Facturacion

    ''' <summary>
    ''' Runs once per printed page. It always starts by redrawing the header, so a continuation page
    ''' repeats the header before resuming rows at ItemsImpresos.
    ''' </summary>
    Private Sub OrdendeCompraTicket_legal(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim prFont As String = "Arial"
        Dim GrPrinter As System.Drawing.Font = New System.Drawing.Font(prFont, 8, FontStyle.Bold)
        Dim MiFormato As New StringFormat
        Dim MiFormato2 As New StringFormat(StringFormatFlags.NoClip)
        Dim MiFormato4 As New StringFormat(StringFormatFlags.NoClip)

        MiFormato2.Alignment = StringAlignment.Center
        MiFormato4.Alignment = StringAlignment.Near
        ' Far alignment makes the x passed with MiFormato the right end of the text, so
        ' right-column values end flush at TickLeng1.
        MiFormato.Alignment = StringAlignment.Far

        ' The top offset is Plt_Opciones(17) steps of 20 page units; a value of 3 starts drawing
        ' at 60.
        Cory = Plt_Opciones(17) * 20
        CorX = 0
        ' TickLeng is a character budget applied with Left; TickLeng1 is the right-hand x
        ' coordinate. TipoTicket 0 gives 40 characters and 280, and 1 gives 30 and 190. Any other
        ' value keeps the 40/280 defaults set here.
        Dim TickLeng As Integer = 40
        Dim TickLeng1 As Integer = 280

        If TipoTicket = 0 Then
            TickLeng1 = 280
            TickLeng = 40
        ElseIf TipoTicket = 1 Then
            TickLeng1 = 190
            TickLeng = 30
        End If
        If Plt_Opciones(3) = 1 Then
            ' The title routine draws the top of the ticket and returns the Y at which drawing
            ' continues, so Cory must be taken from its result.
            Cory = TituloFacturaTicket_Best(ev, Cory, CorX, TickLeng, TickLeng1, Val(Plt_Opciones(44)))
        End If

        GrPrinter = New System.Drawing.Font(prFont, 9, FontStyle.Bold)
        'Impresion del N de Cuenta
        If Plt_Opciones(8) = 1 Then
            ' The order number line is only drawn when the option is on, but Cory advances on the
            ' next line either way, so the gap stays.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Orden de Compra # " & PedNum1, TickLeng), GrPrinter, System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
        End If
        Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
        'Impresion de la fecha y hora
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Fecha: " & FechaEmite1.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
        Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

        ' In Visual Basic, a string compared with Nothing is compared as an empty string, so an
        ' empty supplier name skips the whole supplier block, including address and phone.
        If clinti1.ToString <> Nothing Then
            GrPrinter = New System.Drawing.Font(prFont, 7, FontStyle.Bold)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Proveedor", TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

            GrPrinter = New System.Drawing.Font(prFont, 8, FontStyle.Regular)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString.ToUpper, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
            ' IDpais and cii1 share one line and are cut together to TickLeng characters.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii1.ToString.ToUpper, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

            If diri1.ToString <> Nothing Then
                GrPrinter = New System.Drawing.Font(prFont, 7, FontStyle.Regular)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DIRECCION: " & diri1.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
                ' The first address line holds "DIRECCION: " (11 characters) plus TickLeng-11
                ' address characters. With TickLeng 40, 29 characters fit, Mid resumes at position
                ' 30 and takes up to 40 more. Anything past character 69 is not printed.
                If Microsoft.VisualBasic.Len(diri1.ToString) > TickLeng - 11 Then
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString, TickLeng - 10, TickLeng), GrPrinter, _
                     Brushes.Black, CorX, Cory)
                    ' This continuation advance has no +2 gap, unlike the other lines.
                    Cory = Cory + GrPrinter.GetHeight(ev.Graphics)
                End If
            End If
            If tili1.ToString <> Nothing Then
                GrPrinter = New System.Drawing.Font(prFont, 8, FontStyle.Regular)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("TELEFONO: " & tili1.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
            End If
        End If
        GrPrinter = New System.Drawing.Font(prFont, 7, FontStyle.Regular)
        ' The time is drawn whether or not a supplier was printed, and it is not cut to TickLeng.
        ev.Graphics.DrawString("Hora: " & Lahora1.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
        Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

        GrPrinter = New System.Drawing.Font(prFont, 7, FontStyle.Bold)

        GrPrinter = New System.Drawing.Font(prFont, 8, FontStyle.Regular)

        ' The seller line needs both a non-empty seller and Plt_Opciones(5) set to 1.
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Vendedor: " & vendedor1.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
        End If

        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Acuerdos y/o Metodos de Pago", TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
        Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

        ' The transport text and CajasBulticos1 share one line; the line is skipped only when the
        ' transport text is empty.
        If Transportes1.ToString <> "" Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString & " " & CajasBulticos1.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)
        End If
        If NdetallesExtras.ToString <> "" Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NdetallesExtras.ToString, TickLeng), GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

        End If

        Dim rectEnc As New Rectangle(0, Cory, TickLeng1, 5)
        ' Plt_Opciones(58) switches the optional separator rules. The rule under the column
        ' heading further down is drawn regardless.
        If Plt_Opciones(58) = 1 Then
            ev.Graphics.DrawLine(Pens.Black, CorX, Cory, TickLeng1, Cory)
        End If

        Cory = Cory + 2

        GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
        Dim cadenaimp As String
        cadenaimp = "Descripción"
        ev.Graphics.DrawString(cadenaimp, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
        ' The cost column heading is right-aligned at TickLeng1 and carries the currency name from
        ' MonedaSe.
        If Plt_Opciones(31) = 1 Then
            ev.Graphics.DrawString("COSTOS " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
        End If


        Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 2)

        'Impresion de Items Comprados 
        GrPrinter = New System.Drawing.Font(prFont, 8, FontStyle.Regular)
        Dim rectBlanco As Rectangle
        rectBlanco = New Rectangle(0, Cory, TickLeng1, 5)
        ev.Graphics.DrawLine(Pens.Black, CorX, Cory, TickLeng1, Cory)
        Cory = Cory + 2
        ' ItemsImpresos survives between pages, so each call continues where the previous page
        ' stopped. MaximoTotal is the last row index to print and is included.
        Do While ItemsImpresos <= MaximoTotal
            Dim CodLinea As String = ""
            ' With Plt_Opciones(27) set, the value from column 1 plus a space is put in front of
            ' the description.
            If Plt_Opciones(27) = 1 Then
                CodLinea = Objtt.Item(1, ItemsImpresos).Value & " "
            End If
            Dim DescrpcionL As String = CodLinea & Objtt.Item(2, ItemsImpresos).Value
            Dim cadenaimp2 As String
            ' The first row line joins columns 0 and 6, then " X ", the currency name and column
            ' 3. Column 3 is passed through LTmonedaCH and My_Formati with decTot decimals.
            cadenaimp2 = " " & Objtt.Item(0, ItemsImpresos).Value & " " & Objtt.Item(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, CDbl(Objtt.Item(3, ItemsImpresos).Value), MonedaSe.ToString), decTot, 1)
            ev.Graphics.DrawString(cadenaimp2, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
            ' No extra gap is added here, so the description line sits directly under the first
            ' line.
            Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
            ' The description gets TickLeng-14 characters (26 for 40, 16 for 30). The rest of the
            ' width is left for the right-aligned amount on the same line.
            Dim extra As Short = TickLeng - 14
            ' Padding with spaces before Left makes short descriptions exactly extra characters
            ' long; longer ones are cut there.
            Dim ConcatenDescrp As String = VB.Left(DescrpcionL & Space(extra), extra)
            ev.Graphics.DrawString(ConcatenDescrp, GrPrinter, Brushes.Black, CorX, Cory)

            Dim prc As String
            prc = Objtt.Item(10, ItemsImpresos).Value & "%"
            ' The right-hand value is column 6, converted and formatted like the amount above,
            ' followed directly by column 10 and a percent sign.
            Dim CosttlS As String = My_Formati(LTmonedaCH(LocalVmoneda1, CDbl(Objtt.Item(6, ItemsImpresos).Value), MonedaSe.ToString), decTot, 1) & prc
            ev.Graphics.DrawString(CosttlS, GrPrinter, System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
            ' The remainder of a long description goes on one extra line, from character extra+1
            ' for up to TickLeng characters. With extra 26, a 50-character text shows 1–26, then
            ' 27–50.
            If DescrpcionL.Length > extra Then
                Cory = Cory + GrPrinter.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(DescrpcionL, extra + 1, TickLeng), GrPrinter, _
                 Brushes.Black, CorX, Cory)
            End If
            ' Five extra units separate one row from the next.
            Cory = Cory + GrPrinter.GetHeight(ev.Graphics) + 5
            ItemsImpresos = ItemsImpresos + 1
            ' The margin test runs after a row is drawn and the index has advanced. The next page
            ' therefore resumes at the following row, and the last row on a page can extend below
            ' MarginBounds.Bottom.
            If Cory >= ev.MarginBounds.Bottom Then
                Exit Do
            End If
        Loop
        ' Past MaximoTotal means every row has been printed, so the totals follow. Otherwise the
        ' page ends and another is requested.
        If ItemsImpresos > MaximoTotal Then
            'se imprimen los totales 
            Dim rectBlanco2 As Rectangle
            rectBlanco2 = New Rectangle(0, Cory, TickLeng1, 5)
            If Plt_Opciones(58) = 1 Then
                ev.Graphics.DrawLine(Pens.Black, CorX, Cory, TickLeng1, Cory)
            End If
            Cory = Cory + 1
            If Plt_Opciones(4) = 1 Then
                GrPrinter = New System.Drawing.Font(prFont, 8, FontStyle.Bold)
                ' ItemsImpresos equals MaximoTotal + 1 here. Since it is reset to 0 for the next
                ' run, that is the row count; MaximoTotal 4 prints 5.
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) + 5)
            End If
            ' The coupon text is cut at 90 characters, not at TickLeng.
            If CuponDesco.ToString <> "" Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CuponDesco.ToString, 90), _
                 GrPrinter, Brushes.Black, CorX, Cory)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
            End If
            ' Plt_Opciones(55) gates every total line, the TOTAL line and the amount in words.
            ' With it off, only the trailing gap and dash follow.
            If Plt_Opciones(55) = 1 Then

                GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                ev.Graphics.DrawString("Sub Total " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), decTot, 1), GrPrinter, System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                ' Each optional total is printed only when strictly above zero, so zero and
                ' negative amounts are skipped. Each is drawn as a bold 7-point label on the left
                ' and a regular 8-point amount right-aligned at TickLeng1.
                If Tot_Desc1 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("Descuentos " & prdes1 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                If Tot_Recargo1 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("Recargos " & prRec1 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                If Be > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("Total Exento " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                ' Tax bands 1 to 3 each print two lines, the base (B) and the tax (I), labelled
                ' with their rate and IVApais. Both lines depend only on the tax being above zero,
                ' so a band with a base but zero tax is not shown.
                If I1 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("BASE IMP. " & Iva1 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva1 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), decTot, 1), GrPrinter, _
                       System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If
                If I2 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("BASE IMP. " & Iva2 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva2 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                If I3 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("BASE IMP. " & Iva3 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString(IVApais.ToString & " " & Iva3 & " % " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                ' The fourth band prints only its base, gated by B4 itself, and takes its label
                ' from DevTaxNameSTR(4) rather than a rate.
                If B4 > 0 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString("BASE IMP. " & DevTaxNameSTR(4) & " " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                    GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                End If

                ' The TOTAL line is always drawn inside the totals block, even when MontoApagar1
                ' is zero.
                GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Bold)
                ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)
                GrPrinter = New System.Drawing.Font(prFont, 8, System.Drawing.FontStyle.Regular)
                ev.Graphics.DrawString(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 1), GrPrinter,
                   System.Drawing.Brushes.Black, TickLeng1, Cory, MiFormato)
                Cory = Cory + (GrPrinter.GetHeight(ev.Graphics))
                If Plt_Opciones(58) = 1 Then
                    ev.Graphics.DrawLine(Pens.Black, CorX, Cory, TickLeng1, Cory)
                End If
                Cory = Cory + 2
                ' The amount in words formats the total with My_Formati's last argument set to 0
                ' instead of 1, before Num2Text. It is drawn at the x in Plt_Opciones(24), and two
                ' line heights are reserved for it.
                If Plt_Opciones(2) = 1 Then
                    GrPrinter = New System.Drawing.Font(prFont, 7, System.Drawing.FontStyle.Regular)
                    Dim rect As Rectangle = New Rectangle(CorX, Cory, TickLeng1, GrPrinter.GetHeight(ev.Graphics) * 2)
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 0)), _
                      GrPrinter, Brushes.Black, Plt_Opciones(24), Cory)
                    Cory = Cory + (GrPrinter.GetHeight(ev.Graphics) * 2)
                End If
            End If

            ' Plt_Opciones(21) line heights of the current font are skipped before a single dash
            ' is drawn. The page content therefore ends below that blank gap; 3 with a font about
            ' 12 units high adds about 36.
            Cory = Cory + Val(Plt_Opciones(21)) * GrPrinter.GetHeight(ev.Graphics)
            ev.Graphics.DrawString("-", GrPrinter, System.Drawing.Brushes.Black, CorX, Cory)

            ' Resetting the shared index and coordinates lets the next print run start again from
            ' row 0. Setting HasMorePages to False ends the job.
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else

            CorX = 0
            ' This value is set again at the top of the next call, which redraws the header and
            ' continues the rows. HasMorePages True makes the print engine raise PrintPage again.
            Cory = Plt_Opciones(17) * 20
            ev.HasMorePages = True
        End If

    End Sub

End Class
