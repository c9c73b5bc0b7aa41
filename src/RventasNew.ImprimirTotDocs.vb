' Draws a one-page printed summary of document totals for the RventasNew form. Every figure is
' read from the text of labels already on the form. The handler moves down the page with a running
' vertical position Lt and a column position Lx. It prints a shared heading and then five
' sections: sales by document type, other income, the fiscal report, other statistical values, and
' payment methods received. Rows whose value label is not above zero are skipped. Only the sales
' and other-income sections compute totals here; the rest print label values as they are, or parse
' a delimited string.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parameters match the PrintPageEventHandler signature, and everything is drawn through
    ''' ev.Graphics relative to ev.MarginBounds. Value label texts are compared with 0 and added
    ''' into Double totals, which relies on VB converting each Text to a number, so every tested
    ''' label must hold text that converts to a number.
    ''' </summary>
    Private Sub Print_ResumenTotDocs(ByVal sender As Object, ByVal ev As Printing.PrintPageEventArgs)

        Dim fuente As New Font("Arial", 12, FontStyle.Bold)
        Dim fuente_tit As New Font("Arial", 8, FontStyle.Bold)
        ' Starts 70 units above the top margin. The first thing placed from here is the
        ' TituloReportes heading, and from then on Lt only increases.
        Dim Lt As Single = ev.MarginBounds.Top - 70
        Dim Lx As Single = 20
        Dim sf As New StringFormat
        Dim sfc As New StringFormat(StringFormatFlags.NoClip)
        Dim sfl As New StringFormat(StringFormatFlags.NoClip)
        sfc.Alignment = StringAlignment.Center
        sfl.Alignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Far
        Dim rect As Rectangle

        Dim _Facturacion As Facturacion = New Facturacion
        ' The Y value returned by TituloReportes becomes the new position, plus a 10-unit gap, so
        ' everything below lands after whatever that call drew.
        Lt = _Facturacion.TituloReportes(ev, Lt, Lx, 0, 0, 0, Page1, 1) + 10
        ' Centered titles use a 20-high rectangle that starts at x = 20 and is 160 wider than the
        ' margin area, so centering is across that wider band; the Single Lx and Lt are narrowed
        ' to Integer for the Rectangle.
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Resumen de Total de Documentos", fuente, Brushes.Blue, rect, sfc)
        Lt += fuente.GetHeight(ev.Graphics) + 10

        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ' The second title line repeats whatever lblOpcione shows at print time.
        ev.Graphics.DrawString(lblOpcione.Text, fuente, Brushes.Blue, rect, sfc)
        Lt += fuente.GetHeight(ev.Graphics) + 10

        '***************************
        Lx = 20

        '************************************
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ' Each section follows the same pattern: a 12-point gray centered heading, a 6-point red
        ' centered description, then rows with Lx switched to 400.
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Ventas por Facturación / Notas de Entrega", fuente_tit, Brushes.DarkGray, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 1
        fuente_tit = New Font("Arial", 6, FontStyle.Regular)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Muestra las sumatorias de documentos y sus clasificaciones", fuente_tit, Brushes.Red, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 2
        '***************************
        Lx = 400
        ' tot1 accumulates the sales section as rows print. LblCampo1, 2, 15, 17 and 4 are added
        ' and LblCampo3 is subtracted, each only when its label is above zero. Example: Campo1 =
        ' 100, Campo2 = 50, Campo3 = 30 and the others 0 give running figures 150 then 120, and
        ' the section total prints 120.
        Dim tot1 As Double = 0
        ' With sf (Far alignment) and a point origin, the caption ends at x = 400 and the amount
        ' ends at x = 550, giving two right-aligned columns. This first row shows no running
        ' subtotal.
        If LblCampo1.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit1.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo1.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            tot1 += LblCampo1.Text
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo2.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit2.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo2.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf) : tot1 += LblCampo2.Text
            fuente_tit = New Font("Arial", 8, FontStyle.Bold)
            ' The running subtotal after this row is printed left-aligned at x = 580 with no
            ' StringFormat, prefixed by "=" and the Lblmoneda text.
            ev.Graphics.DrawString("=  " & Lblmoneda.Text & " " & My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 180, Lt)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' This row is drawn in red with a minus sign prepended to the label text and is subtracted
        ' from tot1. The label is expected to hold the positive amount, since the row is skipped
        ' unless it is above zero.
        If LblCampo3.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit3.Text, fuente_tit, Brushes.Red, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString("-" & LblCampo3.Text, fuente_tit, Brushes.Red, Lx + 150, Lt, sf) : tot1 -= LblCampo3.Text
            fuente_tit = New Font("Arial", 8, FontStyle.Bold)
            ev.Graphics.DrawString("=  " & Lblmoneda.Text & " " & My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 180, Lt)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo15.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit15.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo15.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf) : tot1 += LblCampo15.Text
            fuente_tit = New Font("Arial", 8, FontStyle.Bold)
            ev.Graphics.DrawString("=  " & Lblmoneda.Text & " " & My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 180, Lt)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' LblCampo17 is added to tot1 here and is printed again in the fiscal section under the
        ' lte14 test, where it feeds no total.
        If LblCampo17.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit17.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo17.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf) : tot1 += LblCampo17.Text
            fuente_tit = New Font("Arial", 8, FontStyle.Bold)
            ev.Graphics.DrawString("=  " & Lblmoneda.Text & " " & My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 180, Lt)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' This is the last addition to tot1, so when it prints, its running subtotal equals the
        ' section total. Here the subtotal keeps the 9-point bold font because fuente_tit is not
        ' reassigned before it.
        If LblCampo4.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit4.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo4.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf) : tot1 += LblCampo4.Text
            ev.Graphics.DrawString("=  " & Lblmoneda.Text & " " & My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 180, Lt)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' The section total always prints, even when every row was skipped; in that case it shows
        ' tot1 as 0.
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString("Total  " & Lblmoneda.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(My_Formati(tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
        Lt += fuente_tit.GetHeight + 10
        '***************************
        Lx = 20
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Otros Ingresos", fuente_tit, Brushes.DarkGray, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 1
        fuente_tit = New Font("Arial", 6, FontStyle.Regular)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Muestra los ingresos por cobros, abonos e Ingresos de saldo a favor", fuente_tit, Brushes.Red, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 2
        Lx = 400
        ' tot2 sums only LblCampo5 and LblCampo6, each when above zero; nothing is subtracted in
        ' this section.
        Dim tot2 As Double = 0
        If LblCampo5.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit5.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo5.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1 : tot2 += LblCampo5.Text
        End If
        If LblCampo6.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit6.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo6.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf) : tot2 += LblCampo6.Text
            Lt += fuente_tit.GetHeight + 1
        End If
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString("Total  " & Lblmoneda.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(My_Formati(tot2, decTot, 1), fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
        Lt += fuente_tit.GetHeight + 10
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ' Adds both section totals. Continuing the example with Campo5 = 40 and Campo6 = 0, it
        ' prints 120 + 40 = 160.
        ev.Graphics.DrawString("Total Ventas + Otros Ingresos " & Lblmoneda.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(My_Formati(tot2 + tot1, decTot, 1), fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
        Lt += fuente_tit.GetHeight + 20
        '***************************
        Lx = 20
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Reporte Fiscal", fuente_tit, Brushes.DarkGray, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 1
        fuente_tit = New Font("Arial", 6, FontStyle.Regular)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Muestra solo el total de lo facturado en el periodo (no incluye cobros, pagos ni abonos)", fuente_tit, Brushes.Red, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 2
        Lx = 400
        'TOTALES
        fuente_tit = New Font("Arial", 9, FontStyle.Regular)
        ' The first fiscal pair, lt1/lte1, prints unconditionally; every later pair is gated on a
        ' value label.
        ev.Graphics.DrawString(lt1.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
        fuente_tit = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(lte1.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
        Lt += fuente_tit.GetHeight + 1
        If lte2.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt2.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte2.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' Rows print two at a time. The test looks only at lte3, yet lt4/lte4 prints with it, so
        ' lte4 appears whenever lte3 is above zero and never on its own. The same coupling holds
        ' for 5/6, 7/8, 9/10 and 12/13.
        If lte3.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt3.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte3.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt4.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte4.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If lte5.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt5.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte5.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt6.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte6.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If lte7.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt7.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte7.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt8.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte8.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If lte9.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt9.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte9.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt10.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte10.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If lte12.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt12.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte12.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt13.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte13.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' Under the lte14 test, the second row is LblTit17/LblCampo17 from the sales section
        ' rather than an lt/lte label.
        If lte14.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(lt14.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(lte14.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit17.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo17.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' The closing line always prints the lt16 caption and lte16 value in 12-point bold,
        ' whether or not any pair above was shown.
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(lt16.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        ev.Graphics.DrawString(lte16.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
        Lt += fuente_tit.GetHeight + 10
        '***************************
        Lx = 20
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Otros Conceptos y Valores", fuente_tit, Brushes.DarkGray, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 1
        fuente_tit = New Font("Arial", 6, FontStyle.Regular)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Muestra los totales estadisticos de ciertas operaciones", fuente_tit, Brushes.Red, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 2
        ' Rows in this section are display-only; none of these values feed tot1, tot2 or any other
        ' total.
        Lx = 400
        If LblCampo8.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit8.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo8.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' LblCampo7 is shown in red with a leading minus sign, like LblCampo3 above, but only as
        ' text.
        If LblCampo7.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit7.Text, fuente_tit, Brushes.Red, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString("-" & LblCampo7.Text, fuente_tit, Brushes.Red, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo9.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit9.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo9.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo10.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit10.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo10.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo11.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit11.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo11.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo12.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit12.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo12.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo16.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit16.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo16.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo13.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit13.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo13.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo14.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit14.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo14.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' The test checks LblCampo19, and when it passes both the 18 and 19 rows print; LblCampo18
        ' is never tested on its own.
        If LblCampo19.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit18.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo18.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit19.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo19.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo20.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit20.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo20.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        If LblCampo21.Text > 0 Then
            fuente_tit = New Font("Arial", 9, FontStyle.Regular)
            ev.Graphics.DrawString(LblTit21.Text, fuente_tit, Brushes.Black, Lx, Lt, sf)
            fuente_tit = New Font("Arial", 9, FontStyle.Bold)
            ev.Graphics.DrawString(LblCampo21.Text, fuente_tit, Brushes.Black, Lx + 150, Lt, sf)
            Lt += fuente_tit.GetHeight + 1
        End If
        ' The extra gap uses whatever font fuente_tit last held. That is 9-point bold if any row
        ' printed, otherwise the 6-point description font.
        Lt += fuente_tit.GetHeight + 10
        '***************************
        Lx = 20
        fuente_tit = New Font("Arial", 12, FontStyle.Bold)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Medios de pagos Recibidos (Saldos ingresados sin descontar Vueltos / Cambios)", fuente_tit, Brushes.DarkGray, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 1
        fuente_tit = New Font("Arial", 6, FontStyle.Regular)
        rect = New Rectangle(Lx, Lt, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Muestra los totales por los distintos medios de pagos recibidos", fuente_tit, Brushes.Red, rect, sfc)
        Lt += fuente_tit.GetHeight(ev.Graphics) + 2
        ' Payment methods are laid out three cells per line, starting at x = 200 and stepping 200
        ' per cell.
        Lx = 200
        Dim ssql1 As String = ""
        ' The string is expected to hold records separated by "/D@/", each with a caption and an
        ' amount separated by "|". It is requested using the Lblmoneda text.
        ssql1 = Print_GetRepMediosPagosTotSTR(Lblmoneda.Text)
        Dim c2 As String()
        Dim j2 As Integer
        Dim cnt As Integer
        ' Split returns at least one element, so an empty result yields one empty record, which
        ' the check below skips.
        c2 = Split(ssql1, "/D@/")
        For j2 = 0 To UBound(c2)
            If c2(j2) <> "" Then
                Dim c3 As String()
                c3 = Split(c2(j2), "|")
                ' Records without a "|" (UBound 0) are skipped and take no grid cell; fields after
                ' the second are ignored.
                If UBound(c3) > 0 Then
                    ' cnt starts at the Integer default of 0, so a new line begins before the 4th,
                    ' 7th and later drawn records. Example: four records draw at x = 200, 400 and
                    ' 600, then the fourth wraps to x = 200 on a line lowered by the current font
                    ' height plus 5.
                    If cnt = 3 Then
                        cnt = 0 : Lx = 200 : Lt += fuente_tit.GetHeight + 5
                    End If
                    fuente_tit = New Font("Arial", 7, FontStyle.Regular)
                    ' The caption is right-aligned ending at Lx and the amount is left-aligned
                    ' starting 10 units after it. A gray vertical line at Lx + 5 divides them and
                    ' spans the amount's height.
                    ev.Graphics.DrawString(c3(0), fuente_tit, Brushes.Black, Lx, Lt, sf)
                    fuente_tit = New Font("Arial", 8, FontStyle.Bold)
                    ev.Graphics.DrawString(c3(1), fuente_tit, Brushes.Black, Lx + 10, Lt)
                    ev.Graphics.DrawLine(Pens.Gray, Lx + 5, Lt, Lx + 5, Lt + fuente_tit.GetHeight + 1)
                    cnt += 1
                    Lx += 200
                End If
            End If
        Next

        ' These steps move Lt below the grid, but nothing after them reads Lt; the footer is
        ' placed from the bottom margin instead.
        Lt += fuente_tit.GetHeight + 10
        Lx = 20
        Lt += fuente_tit.GetHeight(ev.Graphics)

        fuente_tit = New Font("Arial", 7, FontStyle.Regular)
        ' The footer is drawn at a fixed spot, x = 20 and 20 units below the bottom margin, in its
        ' own 6-point font, however far the content above reached.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, Lx, ev.MarginBounds.Bottom + 20)


        ' Setting HasMorePages to False ends printing after this call, so the report is one page
        ' and rows that run past the page bottom are not continued.
        ev.HasMorePages = False ' False = 1 Pág  True = + de 1 Pág
        '*****************

    End Sub

End Class
