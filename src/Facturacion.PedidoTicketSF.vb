' Prints an order ticket, one text line at a time, from a PrintPage event: an optional company
' header, the order number and date, a customer block, the seller and operator, one or two lines
' per item row of Objtt, a notice, and then the closing totals block. Cory is the running vertical
' position, shared with the class. ItemsImpresos and ItemsActuales count printed rows, and
' Plt_Opciones switches sections and sets spacing. All rows are drawn on a single page, then the
' closing block resets the shared counters and ends the job. Widths are counted in characters
' (AnchoMax), not pixels.
Imports System.Data.DataTable
Imports System.Drawing.Printing
Imports System.Math
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types.MySqlDateTime
Imports System.Text
Imports System.Runtime.InteropServices
Imports VmaxComVe
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class Facturacion



    ''' <summary>
    ''' Reads order values from class fields such as PedNum1, clinti1 and MontoApagar1, not from
    ''' parameters, so these must hold the order before printing starts.
    ''' </summary>
    Private Sub PedidoTicketSF(ByVal sender As System.Object, ByVal ev As PrintPageEventArgs)
        Dim fuente As String = "Arial"
        ' This font may be replaced at the header step, and the final Dispose releases whichever
        ' font is current at that point.
        Dim tipoFont As New Font(fuente, 8, FontStyle.Regular)
        Dim ALt As Integer = 15
        Dim AnchoMax As Int16 = 40
        ' Left() cuts each printed string to this many characters: 40 when TipoTicket is 0, 30
        ' otherwise.
        If TipoTicket = 0 Then AnchoMax = 40 Else AnchoMax = 30
        ' Cory is reset on each call, so the reset near the end does not carry over; for example,
        ' an option value of 3 starts printing 60 units down.
        Cory = Plt_Opciones(17) * 20

        If (Plt_Opciones(3) = 1) Then
            ev.Graphics.DrawString(Left(NombreEmpresa.ToString, AnchoMax), tipoFont, Brushes.Blue, 0, Cory)
            Cory += ALt
            ' The smaller 7pt font is used only when the header prints; without the header, the
            ' whole ticket stays at 8pt.
            tipoFont.Dispose()
            tipoFont = New Font("Arial", 7, FontStyle.Regular)
            ev.Graphics.DrawString(Left(IDpais.ToString & ": " & RifEmpresa.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            ev.Graphics.DrawString(Left(DirEmpresa.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            ev.Graphics.DrawString(Left(TelEmpresa.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
        End If

        ev.Graphics.DrawString(det_pago1.ToString & " #" & PedNum1, tipoFont, Brushes.Black, 0, Cory)
        Cory += ALt

        ev.Graphics.DrawString("Fecha " & FechaEmite1.ToString, tipoFont, Brushes.Black, 0, Cory)
        Cory += ALt

        ' In VB, a string compared with Nothing equals the empty string, so an empty customer name
        ' skips the whole customer block.
        If clinti1.ToString <> Nothing Then

            Cory += ALt
            ev.Graphics.DrawString(ClienteSTR.ToString, tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            ev.Graphics.DrawString(Left(UCase(clinti1.ToString), AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            ev.Graphics.DrawString(IDpais.ToString & " " & UCase(cii1.ToString), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt


            If diri1.ToString <> Nothing Then
                ' "DIRECCION: " takes 11 characters, so at width 40 the first line carries 29
                ' address characters.
                ev.Graphics.DrawString(Left("DIRECCION: " & Left(diri1.ToString, AnchoMax - 11), AnchoMax), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt
                If Len(diri1.ToString) > AnchoMax - 11 Then
                    ' Mid is 1-based, so starting at AnchoMax-10 (position 30 at width 40)
                    ' continues right after the 29 characters already shown; text beyond a further
                    ' AnchoMax characters is not printed.
                    ev.Graphics.DrawString(Mid(diri1.ToString, AnchoMax - 10, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
                    Cory += (ALt + 5)
                End If
            End If

            If tili1.ToString <> Nothing Then
                ev.Graphics.DrawString(Left("TELEFONO: " & tili1.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt
            End If

        End If

        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Left("Vendedor: " & vendedor1.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
        End If
        If OperadorDiariodeTurno <> Nothing Then
            ev.Graphics.DrawString(Left("Operador: " & OperadorDiariodeTurno, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
        End If
        Cory += ALt
        ev.Graphics.DrawString(StrDup(AnchoMax, "-"), tipoFont, Brushes.Black, 0, Cory)
        Cory += ALt

        ' MaximoTotal is treated as an inclusive last index, and Cory is never checked against the
        ' page height, so all rows land on this one page.
        While ItemsImpresos <= MaximoTotal
            Dim XtrDesc As String = Objtt.Item(1, ItemsImpresos).Value & " " & Objtt.Item(2, ItemsImpresos).Value
            ' The first item line shows columns 0 and 6, then "X", the currency and the column 3
            ' value converted by LTmonedaCH and formatted to decTot decimals.
            Dim Cuerpo As String = " " & Objtt.Item(0, ItemsImpresos).Value & " " & Objtt.Item(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt.Item(3, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1)
            ' When option 30 is 0, the price is dropped and only the quantity line prints.
            If Plt_Opciones(30) = 0 Then Cuerpo = "Cantidad " & Objtt.Item(0, ItemsImpresos).Value & " " & Objtt.Item(6, ItemsImpresos).Value
            ev.Graphics.DrawString(Cuerpo, tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt

            ' Description column: at width 40 it is 19 characters, then a space and the line
            ' amount right-aligned in 20.
            Dim lgt_x As Int16 = (AnchoMax - 21)
            ' At width 30 the same layout gives a 9-character description, one space and a
            ' 20-character amount, which is 30 characters in total.
            Dim Tex_FF As String = Left(XtrDesc & Space(lgt_x), lgt_x) & " " & _
                                   Right(Space(19) & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt.Item(4, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1), 20)

            ' When option 31 is 0, the amount is omitted and the description uses the full width.
            If Plt_Opciones(31) = 0 Then
                lgt_x = AnchoMax
                Tex_FF = Left(XtrDesc & Space(lgt_x), lgt_x)
            End If

            ev.Graphics.DrawString(Tex_FF, tipoFont, Brushes.Black, 0, Cory)
            ' A description longer than its column spills onto a second line holding at most
            ' AnchoMax more characters; anything past that is cut off.
            If XtrDesc.Length > lgt_x Then
                Cory += ALt
                ev.Graphics.DrawString(Mid(XtrDesc, lgt_x + 1, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
            Cory += (ALt + 2)
        End While

        ' This notice is drawn after the item loop, in light gray, at CorX rather than at 0.
        ev.Graphics.DrawString("PEDIDO NO VÁLIDO COMO FACTURA - SIN DERECHO A CREDITO FISCAL", tipoFont, Brushes.LightGray, CorX, Cory)
        Cory += ALt

        ' The loop leaves ItemsImpresos above MaximoTotal, so this block runs once the loop has
        ' finished.
        If ItemsImpresos >= MaximoTotal Then

            ev.Graphics.DrawString(StrDup(AnchoMax, "-"), tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            If Plt_Opciones(55) = 1 Then
                ' Summary rows reuse the item layout: the label is padded to AnchoMax-21
                ' characters, then one space, then the amount right-aligned in 20 characters.
                ev.Graphics.DrawString(Left("SUB TOTAL " & Space(AnchoMax), AnchoMax - 21) + " " + _
                Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt
                ev.Graphics.DrawString(Left("DESCUENTOS " & prdes1 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt

                ev.Graphics.DrawString(Left("RECARGOS " & prRec1 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt

                ' Each of these rows prints only when its value is positive.
                If Be > 0 Then
                    ev.Graphics.DrawString(Left("T. EXENTO" & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                End If
                If B1 > 0 Then
                    ev.Graphics.DrawString(Left("B.I. " & Iva1 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                    ev.Graphics.DrawString(Left(IVApais.ToString & " " & Iva1 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                End If
                If B2 > 0 Then
                    ev.Graphics.DrawString(Left("B.I. " & Iva2 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                    ev.Graphics.DrawString(Left(IVApais.ToString & " " & Iva2 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                End If
                If B3 > 0 Then
                    ev.Graphics.DrawString(Left("B.I. " & Iva3 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                    ev.Graphics.DrawString(Left(IVApais.ToString & " " & Iva3 & " % " & Space(AnchoMax), AnchoMax - 21) + " " + _
                   Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                End If
                If B4 > 0 Then
                    ' This row prints no percentage line; its label comes from DevTaxNameSTR(4).
                    ev.Graphics.DrawString(Left("B.I. " & DevTaxNameSTR(4) & Space(AnchoMax), AnchoMax - 21) + " " + _
                       Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                    Cory += ALt
                End If
                ev.Graphics.DrawString(Left("TOTAL    " & Space(AnchoMax), AnchoMax - 21) + " " + _
                Right(Space(19) + My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 1), 20), tipoFont, Brushes.Black, 0, Cory)
                ' The gap after TOTAL is ALt times option 60; a value of 0 leaves no gap, and a
                ' value of 2 moves down 30 units.
                Cory += (ALt * Plt_Opciones(60))


                If Plt_Opciones(2) = 1 Then
                    ' The amount in words is drawn at an x offset taken from option 24.
                    ev.Graphics.DrawString(Left("Son " & MonedaSe.ToString & " " & Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString)), AnchoMax), tipoFont, Brushes.Black, Plt_Opciones(24), Cory)
                    Cory += ALt
                End If
            End If

            ' Option 2 also gates this message, even when the totals block was skipped.
            If Plt_Opciones(2) = 1 And mensajeNuevo1.ToString <> Nothing Then
                ev.Graphics.DrawString(Left(mensajeNuevo1.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt
            End If

            If MensajeEnFacturayNotas.ToString <> Nothing Then
                ev.Graphics.DrawString(Left(MensajeEnFacturayNotas.ToString, AnchoMax), tipoFont, Brushes.Black, 0, Cory)
                Cory += ALt
            End If


            ' Drawing vbNewLine produces no visible text; the Cory step is what creates the blank
            ' line.
            ev.Graphics.DrawString(vbNewLine, tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt
            ev.Graphics.DrawString("Aprobado  ...................... ", tipoFont, Brushes.Black, 0, Cory)
            Cory += ALt

            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += ALt
                    Dim Wi As Int16 = 100
                    Dim Hi As Int16 = 50
                    Dim [Rem] As Integer = 20
                    ' The image is drawn 100 by 50 at CorX+20; on an exception it is skipped, Cory
                    ' does not advance by Hi, and the rest of the page still prints.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + [Rem], Cory, Wi, Hi)
                    Cory += Hi
                Catch ex As Exception

                End Try
            End If
            ' Trailing feed of Val(option 21) times 20 units, after which the "-" marks where the
            ' ticket ends.
            Cory += (Val(Plt_Opciones(21)) * 20)
            ev.Graphics.DrawString("-", tipoFont, Brushes.Black, 0, Cory)

            ' Resetting the shared counters lets the next print job start again from the first
            ' item row.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = ALt
            ' No further PrintPage call follows, so the print job ends with this page.
            ev.HasMorePages = False
        End If

        tipoFont.Dispose()
    End Sub

End Class
