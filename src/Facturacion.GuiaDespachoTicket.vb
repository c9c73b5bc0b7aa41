' Two print-page handlers draw a dispatch guide on a narrow ticket: a header, the invoice
' reference, customer details, then one entry per row of the Objtt grid, then a footer with
' optional totals, messages and a barcode. GuiaDespachoTicket_SF moves down in fixed 15-unit steps
' and draws every row on a single page. GuiaDespachoTicket_CF moves down by measured font heights,
' centres long messages and can continue onto further pages. Both share class-level state across
' calls: Cory and CorX hold the drawing position, and ItemsImpresos is the next row to print, with
' MaximoTotal as the last row index. When the last page is finished, both reset these fields so
' the next print job starts at the first row. Plt_Opciones flags switch optional blocks on or off.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Text
Imports System.Data.OleDb
Imports DPFP
Imports DPFP.Capture
Imports Clinicas.ModMain
Imports Clinicas.ModPrint
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Partial Public Class Facturacion

#Region "GUIA DE DESPACHO "

    ''' <summary>
    ''' Fixed-step layout. The loop only stops once ItemsImpresos passes MaximoTotal, so the footer
    ''' block always runs and HasMorePages always ends False. The whole guide therefore goes on one
    ''' page, however many rows there are.
    ''' </summary>
    Private Sub GuiaDespachoTicket_SF(ByVal sender As Object,
    ByVal ev As Printing.PrintPageEventArgs)

        Dim Arialx As String = "Arial"
        Dim Fuentex As New Font(Arialx, 8, FontStyle.Bold)
        ' Every line advances by the same 15 units, whatever font size is in use, so lines drawn
        ' in the larger 10-point font get no extra room.
        Dim CoeficienteLinea As Integer = 15

        'Determinar Coeficiente de Correccion en cada parte
        Dim NumMaxCorr As Short = 40
        ' NumMaxCorr is the character cap per line: 40 for TipoTicket 0 and 30 for any other
        ' value. Almost every string is cut to this length with Left.
        If TipoTicket = 0 Then
            NumMaxCorr = 40

        Else '1
            NumMaxCorr = 30
        End If

        ' Plt_Opciones(17) gives the top margin in steps of 20 units. For example, a value of 2
        ' starts drawing at Y=40.
        Cory = Plt_Opciones(17) * 20


        'AQUI ESCRIBIMOS!!!---------------------------------------------------------------------------
        If Plt_Opciones(3) = 1 Then
            ' The company block is printed only when Plt_Opciones(3) is 1. Each field is truncated
            ' to NumMaxCorr characters rather than wrapped.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NombreEmpresa.ToString, NumMaxCorr), Fuentex, Brushes.Blue, 0, Cory)
            Cory = Cory + CoeficienteLinea
            Fuentex = New Font("Arial", 7, FontStyle.Regular)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString & ": " & RifEmpresa.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(DirEmpresa.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(TelEmpresa.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
        End If

        Fuentex = New Font(Arialx, 10, FontStyle.Bold)
        ' The guide number line is optional. When the flag is off, no vertical space is reserved
        ' for it.
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString("Guía de Despacho # " & NGuiaDespacho, Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
        End If
        Fuentex = New Font(Arialx, 8, FontStyle.Regular)
        ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString, Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        ev.Graphics.DrawString("Corresponde a la Factura " & NFacturaGeneral, Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea

        ev.Graphics.DrawString("Motivo: ", Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        ' The reason line joins NdetallesExtras and mensajeNuevo1 with a comma and cuts the result
        ' to one ticket line.
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NdetallesExtras.ToString & ", " & mensajeNuevo1.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea

        ' ClienteSTR is the one customer value drawn without truncation to NumMaxCorr.
        ev.Graphics.DrawString(ClienteSTR.ToString, Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea

        'Datos de Clientes
        Fuentex = New Font(Arialx, 8, FontStyle.Bold)
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        Fuentex = New Font(Arialx, 8, FontStyle.Regular)
        ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString(), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        ' VB compares Nothing as an empty string, so this and the similar tests below skip the
        ' line when the value is empty or Nothing.
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono: " & tili1.ToString(), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
        End If
        If vendedor1.ToString <> Nothing Then
            ' The vendor line needs both a non-empty name and Plt_Opciones(5) set to 1.
            If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Vendedor: " & vendedor1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
                Cory = Cory + CoeficienteLinea
            End If
        End If
        If diri1.ToString <> Nothing Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(diri1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
            ' Longer addresses continue on a second line. With NumMaxCorr 30 and a 75-character
            ' address, characters 1–30 go on the first line and 31–70 on the second, and the rest
            ' is not drawn.
            If Microsoft.VisualBasic.Len(diri1.ToString()) > NumMaxCorr Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString(), NumMaxCorr + 1, 40), Fuentex, Brushes.Black, 0, Cory)
                Cory = Cory + CoeficienteLinea
            End If
        End If
        'TRANSPORTE
        If Plt_Opciones(7) = 1 Then
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Transporte: " & Transportes1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
                Cory = Cory + CoeficienteLinea
            End If
        End If

        ' The dashed rule is NumMaxCorr characters long, so it matches the character width of the
        ' text lines.
        ev.Graphics.DrawString(StrDup(NumMaxCorr, "-"), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DETALLE DE PRODUCTOS", NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea
        ev.Graphics.DrawString(StrDup(NumMaxCorr, "-"), Fuentex, Brushes.Black, 0, Cory)
        Cory = Cory + CoeficienteLinea

        While True
            If ItemsImpresos > MaximoTotal Then Exit While
            Dim texto1, texto2 As String
            ' Each row produces two texts: columns 1 and 2 joined as the description, and a
            ' quantity line built from column 0 followed by column 6.
            texto1 = Objtt.Item(1, ItemsImpresos).Value & " " & Objtt.Item(2, ItemsImpresos).Value
            texto2 = "Cantidad " & Objtt.Item(0, ItemsImpresos).Value & " " & Objtt.Item(6, ItemsImpresos).Value
            ev.Graphics.DrawString(texto2, Fuentex, Brushes.Black, 0, Cory) 'REALIZAR LINEA PRIMERA VEZ
            Cory = Cory + CoeficienteLinea
            ' The description keeps 14 fewer characters than the line cap. With NumMaxCorr 40, an
            ' 80-character description shows characters 1–26, then 27–66 on a second line.
            Dim CorteX As Short = NumMaxCorr - 14
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(texto1, CorteX), Fuentex, Brushes.Black, 0, Cory)
            If texto1.Length > CorteX Then
                Cory = Cory + CoeficienteLinea
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(texto1, CorteX + 1, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory) ''REALIZAR SEGUNDA VEZ
            End If
            ItemsImpresos += 1
            ItemsActuales += 1
            ' The extra 2 units separate consecutive items visually.
            Cory = Cory + CoeficienteLinea + 2
        End While

        ' After the loop ItemsImpresos equals MaximoTotal + 1, so this test always holds. When
        ' counting starts at 0, the printed "Total Items" equals the number of rows
        ' 0..MaximoTotal.
        If ItemsImpresos >= MaximoTotal Then
            Fuentex = New Font(Arialx, 8, FontStyle.Regular)
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos,
                                       Fuentex,
                                       Brushes.Black, Plt_Opciones(24), Cory)
                Cory = Cory + CoeficienteLinea
            End If

            ev.Graphics.DrawString(StrDup(NumMaxCorr, "-"), Fuentex, Brushes.Black, 0, Cory)
            Cory = Cory + CoeficienteLinea
            ' These two checks only add blank space of one line each. The messages themselves are
            ' not drawn in this layout.
            If (Plt_Opciones(2)) = 1 And mensajeNuevo1.ToString <> Nothing Then
                Cory = Cory + CoeficienteLinea
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                Cory = Cory + CoeficienteLinea
            End If

            If Plt_Opciones(16) = 1 Then 'CODIGO DE BARRA
                Try
                    Cory = Cory + CoeficienteLinea
                    Dim CodeWit As Short = 100
                    Dim CodeHit As Short = 50
                    Dim CmpensaX As Integer = 20
                    ' The image returned by ax.ReturnCodeBarCode128 for PedNum1 is scaled to
                    ' 100×50 and placed 20 units right of CorX. Any exception is discarded, so a
                    ' failed barcode leaves the rest of the footer intact.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CmpensaX, Cory, CodeWit, CodeHit)
                    Cory = Cory + CodeHit
                Catch ex As Exception
                End Try
            End If


            ' Plt_Opciones(21) adds blank feed in 20-unit steps. The lone dash is drawn at the end
            ' of that feed, so the printed output reaches that height.
            Cory = Cory + Val(Plt_Opciones(21)) * 20
            ev.Graphics.DrawString("-", New Font(Arialx, 8, FontStyle.Regular), Brushes.Black, 0, Cory)


            ' Resetting the shared counters and position lets the next print job start again from
            ' row 0 at the top.
            ItemsImpresos = 0 'Reiniciar valor del Contador de items Impresos
            ItemsActuales = 0
            CorX = 0
            Cory = 0 'CoordenadaY
            ev.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Measured layout with paging. Everything above the item loop runs on every call, so each
    ''' continuation page repeats the header and customer block. The rows then resume from
    ''' ItemsImpresos.
    ''' </summary>
    Private Sub GuiaDespachoTicket_CF(ByVal sender As Object,
    ByVal ev As Printing.PrintPageEventArgs)

        Dim Arialx As String = "Arial"
        Dim Fuentex As New Font(Arialx, 8, FontStyle.Bold)
        ' FStringA right-aligns text so it ends at the X given, FStringB centres text inside a
        ' rectangle, and NoClip lets text spill outside the rectangle's bounds.
        Dim FStringA As New StringFormat()
        Dim FStringB As New StringFormat(StringFormatFlags.NoClip)
        Dim FStringC As New StringFormat(StringFormatFlags.NoClip)
        FStringB.Alignment = StringAlignment.Center
        FStringC.Alignment = StringAlignment.Near
        FStringA.Alignment = StringAlignment.Far

        'Determinar Coeficiente de Correccion en cada parte
        Cory = Plt_Opciones(17) * 20
        CorX = 0

        Dim NumMaxCorr As Integer = 40
        ' Anchopap is the usable paper width in drawing units: 280 for TipoTicket 0 and 190
        ' otherwise. The character cap follows the same choice.
        Dim Anchopap As Integer = 280
        If TipoTicket = 0 Then 'Antes 320
            Anchopap = 280
            NumMaxCorr = 40
        Else '1
            Anchopap = 190
            NumMaxCorr = 30
        End If

        'AQUI ESCRIBIMOS!!!---------------------------------------------------------------------------
        If Plt_Opciones(3) = 1 Then Cory = TituloReportesTicket_Best(ev, Cory, CorX, NumMaxCorr, Anchopap, CByte(Val(Plt_Opciones(44))))

        ' Estimates the number of wrapped lines so the centring rectangle is tall enough. A lone
        ' character is skipped because the test is Length > 1.
        If mensajeNuevo1.Length > 1 Then
            Dim Revisar As Integer = Microsoft.VisualBasic.Len(mensajeNuevo1.ToString)
            Dim Incre_xtt As Integer = 0
            Dim NumeroDeLinea As Integer = 0
            ' The counter resets after NumMaxCorr increments, and a line is also counted at the
            ' final position. With 85 characters and a cap of 40, this counts 3 lines; the extra
            ' line added after the loop makes it 4.
            For x As Integer = 0 To Revisar
                If Incre_xtt = NumMaxCorr Or x = mensajeNuevo1.ToString.Length Then
                    NumeroDeLinea = NumeroDeLinea + 1
                    Incre_xtt = 0
                Else
                    Incre_xtt = Incre_xtt + 1
                End If
            Next
            NumeroDeLinea = NumeroDeLinea + 1
            Fuentex = New Font("Arial", 9, FontStyle.Regular)
            Dim Ancho As Integer = Anchopap
            ' The rectangle height is the line count times the printer font height. DrawString
            ' wraps the text and centres it within that box.
            Dim rectf1 As New Rectangle(CorX, Cory, Ancho, CInt(NumeroDeLinea * Fuentex.GetHeight(ev.Graphics)))
            ev.Graphics.DrawString(mensajeNuevo1.ToString, Fuentex, Brushes.Black, rectf1, FStringB)
            Cory = Cory + NumeroDeLinea * Fuentex.GetHeight(ev.Graphics)
        End If

        Fuentex = New Font(Arialx, 9, FontStyle.Bold)
        ' With FStringA, drawing at X=Anchopap makes the guide number end at the right edge of the
        ' paper.
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Guía de Despacho # " & NGuiaDespacho, NumMaxCorr),
                                                           Fuentex,
                                                           Brushes.Black,
                                                           Anchopap,
                                                           Cory, FStringA)
        ' The advance sits outside the If, so the row is reserved even when the guide number is
        ' not printed. This keeps later lines at the same height.
        Cory += Fuentex.GetHeight(ev.Graphics) + 2
        Fuentex = New Font(Arialx, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Fecha: " & FechaEmite1.ToString,
                                                          NumMaxCorr),
                                                          Fuentex,
                                                          Brushes.Black,
                                                          Anchopap,
                                                          Cory, FStringA)
        Cory += Fuentex.GetHeight(ev.Graphics) + 2
        ev.Graphics.DrawString("Corresponde a la Factura " & NFacturaGeneral,
                                Fuentex, Brushes.Black, 0, Cory)
        ' This step uses the parameterless GetHeight rather than the page Graphics, and only 1
        ' unit of padding.
        Cory += Fuentex.GetHeight + 1

        ev.Graphics.DrawString("Motivo: ",
                                Fuentex, Brushes.Black, 0, Cory)
        Cory += Fuentex.GetHeight(ev.Graphics) + 2

        'Datos de Clientes
        If clinti1.ToString <> Nothing Then
            Fuentex = New Font(Arialx, 7, FontStyle.Bold)
            ' The whole customer block, label included, is drawn only when clinti1 is non-empty.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(ClienteSTR.ToString, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
            Fuentex = New Font(Arialx, 8, FontStyle.Regular)
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString.ToUpper(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii1.ToString().ToUpper, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
            If diri1.ToString <> Nothing Then
                Fuentex = New Font(Arialx, 7, FontStyle.Regular)
                ' The 11-character "DIRECCION: " prefix counts against the cap. With NumMaxCorr
                ' 40, the first line holds address characters 1–29.
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DIRECCION: " & diri1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
                Cory += Fuentex.GetHeight(ev.Graphics) + 2
                If Microsoft.VisualBasic.Len(diri1.ToString()) > NumMaxCorr - 11 Then
                    ' The continuation starts at position NumMaxCorr−10, which is 30 for a cap of
                    ' 40, right after the characters already shown. It takes up to NumMaxCorr more
                    ' characters.
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString(), NumMaxCorr - 10, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
                    Cory += Fuentex.GetHeight(ev.Graphics)
                End If
            End If
            If tili1.ToString <> Nothing Then
                Fuentex = New Font(Arialx, 8, FontStyle.Regular)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("TELEFONO: " & tili1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
                Cory += Fuentex.GetHeight(ev.Graphics) + 2
            End If
        End If

        Fuentex = New Font(Arialx, 7, FontStyle.Bold)
        If Plt_Opciones(61) = 1 Then
            ' When enabled by Plt_Opciones(61), PedNum1 is labelled "Pedido #" for EtipoDoc 0 and
            ' "Interno" for any other value.
            If EtipoDoc = 0 Then
                ev.Graphics.DrawString("Pedido # " & PedNum1, Fuentex, Brushes.Black, 0, Cory) 'REALIZAR LINEA PRIMERA VEZ
            Else
                ev.Graphics.DrawString("Interno " & PedNum1, Fuentex, Brushes.Black, 0, Cory) 'REALIZAR LINEA PRIMERA VEZ
            End If
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
        End If

        Fuentex = New Font(Arialx, 8, FontStyle.Regular)

        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Vendedor: " & vendedor1.ToString(), NumMaxCorr), Fuentex, Brushes.Black, 0, Cory)
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
        End If
        ' The 5-unit-high rectangle only gives the centring a width. NoClip keeps the dashes
        ' visible outside it.
        Dim rectf2 As New Rectangle(0, Cory, Anchopap, 5)
        ev.Graphics.DrawString(StrDup(NumMaxCorr, "-"), Fuentex, Brushes.Black, rectf2, FStringB)
        Cory += Fuentex.GetHeight(ev.Graphics)
        Fuentex = New Font(Arialx, 7, FontStyle.Bold)
        Dim texto As String = "Descripción"
        ev.Graphics.DrawString(texto, Fuentex, Brushes.Black, 0, Cory)
        Cory += Fuentex.GetHeight(ev.Graphics)
        Fuentex = New Font(Arialx, 8, FontStyle.Regular)
        rectf2 = New Rectangle(0, Cory, Anchopap, 5)
        ev.Graphics.DrawString(StrDup(NumMaxCorr, "-"), Fuentex, Brushes.Black, rectf2, FStringB)
        Cory += Fuentex.GetHeight(ev.Graphics)

        While True
            If ItemsImpresos > MaximoTotal Then Exit While

            '+Verificar si hay Lotes Asociados 14-07-2018
            Dim NombreLote As String = ""
            If Plt_Opciones(10) = 1 Then
                ' A lot label is built only when Plt_Opciones(10) is 1 and both columns 18 and 19
                ' have text. CStr turns an empty cell into "" for this test.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    NombreLote = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If

            Dim texto1, texto2 As String
            texto1 = Objtt.Item(1, ItemsImpresos).Value & " " & Objtt.Item(2, ItemsImpresos).Value
            texto2 = "Cantidad " & Objtt.Item(0, ItemsImpresos).Value & " " & Objtt.Item(6, ItemsImpresos).Value
            ev.Graphics.DrawString(texto2, Fuentex, Brushes.Black, 0, Cory) 'REALIZAR LINEA PRIMERA VEZ
            Cory += Fuentex.GetHeight(ev.Graphics)
            Dim CorteX As Short = NumMaxCorr - 14
            ' Padding with spaces and then cutting to CorteX makes the first description line
            ' exactly CorteX characters, even for short descriptions.
            Dim TestCortex As String = Microsoft.VisualBasic.Left(texto1 & Microsoft.VisualBasic.Space(CorteX), CorteX)
            ev.Graphics.DrawString(TestCortex, Fuentex, Brushes.Black, 0, Cory)
            If texto1.Length > CorteX Then
                Cory += Fuentex.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(texto1, CorteX + 1, NumMaxCorr), Fuentex, Brushes.Black, 0, Cory) ''REALIZAR SEGUNDA VEZ
            End If

            '___________________________________________*___________________________________________

            If NombreLote <> "" Then
                Cory += Fuentex.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NombreLote, 90), Fuentex, Brushes.Black, 0, Cory)
                ' ItemsActuales is incremented here only for rows that printed a lot line.
                ItemsActuales += 1
            End If

            '___________________________________________*___________________________________________
            Cory += Fuentex.GetHeight(ev.Graphics) + 2
            ItemsImpresos += 1

            ' The page breaks once Cory reaches the bottom margin. The row that crosses the margin
            ' has already been drawn in full, so it can run past it.
            If Cory >= ev.MarginBounds.Bottom OrElse ItemsImpresos > MaximoTotal Then Exit While
        End While

        ' True only when every row through MaximoTotal has been printed. The footer then appears
        ' only on the last page.
        If ItemsImpresos > MaximoTotal Then
            If Plt_Opciones(4) = 1 Then
                Fuentex = New Font(Arialx, 6, FontStyle.Bold)
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, Fuentex, Brushes.Black, 0, Cory)
                Cory += Fuentex.GetHeight(ev.Graphics)

                Fuentex = New Font(Arialx, 8, FontStyle.Regular)
            End If

            'Mostrar Mensaje Dinamic
            If FisMsgDynamic.ToString <> Nothing Then
                Cory += Fuentex.GetHeight(ev.Graphics)
                Fuentex = New Font("Arial", 8, FontStyle.Bold)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, Fuentex, Brushes.Black, 0, Cory)
                Cory += Fuentex.GetHeight(ev.Graphics)
            End If
            ' Same line estimate as the opening message, so the notes are centred across the paper
            ' width in a box tall enough for them.
            If MensajeEnFacturayNotas.ToString <> "" Then
                Dim Revisar As Integer = Microsoft.VisualBasic.Len(MensajeEnFacturayNotas.ToString)
                Dim Incre_xtt As Integer = 0
                Dim NumeroDeLinea As Integer = 0
                For x As Integer = 0 To Revisar
                    If Incre_xtt = NumMaxCorr Or x = MensajeEnFacturayNotas.ToString.Length Then
                        NumeroDeLinea = NumeroDeLinea + 1
                        Incre_xtt = 0
                    Else
                        Incre_xtt = Incre_xtt + 1
                    End If
                Next
                NumeroDeLinea = NumeroDeLinea + 1
                Fuentex = New Font("Arial", 9, FontStyle.Regular)
                Dim Ancho As Integer = Anchopap
                Dim rectf1 As New Rectangle(CorX, Cory, Ancho, CInt(NumeroDeLinea * Fuentex.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(MensajeEnFacturayNotas.ToString, Fuentex, Brushes.Black, rectf1, FStringB)
                Cory = Cory + NumeroDeLinea * Fuentex.GetHeight(ev.Graphics)
            End If

            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += Fuentex.GetHeight(ev.Graphics)

                    Dim CodeWit As Short = 100
                    Dim CodeHit As Short = 50
                    ' Centres the 100-unit barcode: (280/2)−50 = 90 on wide paper, and (190/2)−50
                    ' = 45 on narrow paper.
                    Dim CmpensaX As Integer = Anchopap / 2 - CodeWit / 2
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + CmpensaX, Cory, CodeWit, CodeHit)
                    Cory = Cory + CodeHit
                Catch ex As Exception
                End Try
            End If

            ' The trailing feed counts in lines of the current font, not in fixed 20-unit steps.
            Cory = Cory + Val(Plt_Opciones(21)) * Fuentex.GetHeight(ev.Graphics)

            ev.Graphics.DrawString("-", Fuentex, Brushes.Black, 0, Cory)

            ' Clearing the shared state lets the next print job start from row 0.
            ItemsImpresos = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        Else
            Fuentex = New Font("Arial", 9, FontStyle.Regular)
            CorX = 0
            ' A continuation page restarts at the configured top margin. ItemsImpresos is kept,
            ' and HasMorePages makes the print engine call this handler again for the next page.
            Cory = Plt_Opciones(17) * 20
            ev.HasMorePages = True
        End If
    End Sub

#End Region


End Class
