' Prints a serial-number sheet for an invoice and supplies the company header blocks used by
' invoice and ticket printouts. HojadeSeriales turns the grid it receives into a list of text
' lines in Objtt1. It then prints a PrintDocument whose PrintPage handler, My_Hoja_serial1, draws
' those lines page by page, resuming from the class-level counter ItemsImpresos and stopping at
' MaximoTotal. Each header function draws at a given Y and returns the Y below what it drew, which
' the caller continues from. EpaPreplo and EpaPreploDoc sort Objtt by column 8 and rebuild
' VirtualGrid from it: the first merges rows that GetCoincidens matches, and the second adds a
' subtotal row after each group.
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Partial Public Class Facturacion
    Public Function HojadeSeriales(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal Obji As Object, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, Optional ByVal dcd As Int16 = 0) As Boolean
        Objtt = Obji
        ItemsImpresos = 0
        ItemsActuales = 0
        PorActual = 0
        Lineamaxima = Val(Objtt.Rows.Count - 1)
        CorX = 20
        Cory = 20
        ' Setting Length to 0 empties the class-level builders so text from an earlier sheet does
        ' not carry over; the page handler reads them while printing.
        clinti1.Length = 0
        Dim demos As String = ""
        ' The client name gets a "DEMO " prefix unless Ltrue is True or LdemoX is 2.
        If Ltrue = False And LdemoX <> 2 Then demos = "DEMO "
        clinti1.Append(demos + clinti.ToUpper)
        cii1.Length = 0
        cii1.Append(cii)
        FechaEmite1.Length = 0
        FechaEmite1.Append(FechaEmite)
        Objtt1.Items.Clear()
        ' Page1 is raised by the page handler on each new page, so it restarts at 1 for every
        ' sheet.
        Page1 = 1
        Dim L1 As Int32
        For L1 = 0 To Objtt.Rows.Count - 1
            ' Only rows whose column 10 holds text produce output; VB compares Nothing as an empty
            ' string here, so a blank or empty serial cell skips the row.
            If Trim(Objtt.Item(10, L1).Value) <> Nothing Then
                ' Each item block starts with a spacer line and a header line marked with "*"; the
                ' page handler strips the marker and prints that line in bold.
                Objtt1.Items.Add("  ")
                Dim cbbb As String
                ' dcd picks the column for the 10-character code: 1 uses column 5, 2 uses column
                ' 6, and any other value uses column 0.
                If dcd = 1 Then
                    cbbb = Left(Objtt(5, L1).Value & Space(10), 10)
                ElseIf dcd = 2 Then
                    cbbb = Left(Objtt(6, L1).Value & Space(10), 10)
                Else
                    cbbb = Left(Objtt(0, L1).Value & Space(10), 10)
                End If
                ' Header layout is the code padded or cut to 10 characters, column 1 padded or cut
                ' to 18, then column 2 in full.
                Objtt1.Items.Add("*" + cbbb + "  " + Left(Objtt(1, L1).Value & Space(18), 18) + "  " & Objtt(2, L1).Value)
                Dim items As String()
                Dim ipre As New StringBuilder
                items = Split(Objtt(10, L1).Value, "#")
                Dim XI As Int32
                Dim ise As Single = 0
                ' The loop stops before the last piece of the split, so text after the final "#"
                ' is not printed; "A#B#" splits into A, B and an empty string, and only A and B
                ' print. ise counts serials already in ipre: the first four are appended, and the
                ' fifth is appended and the line flushed, so each full line holds five serials.
                For XI = LBound(items) To UBound(items) - 1
                    If ise = 4 Then
                        ipre.Append("   S/N: " + items(XI) + Space(6))
                        Objtt1.Items.Add(ipre.ToString)
                        ipre.Length = 0
                        ise = 0
                    Else
                        ise = ise + 1
                        ipre.Append("   S/N: " + items(XI) + Space(6))
                    End If

                Next
                ' Flushes a partial line plus a spacer; 7 serials give one line of five and one of
                ' two. When the count is a multiple of five nothing remains and no trailing spacer
                ' is added.
                If ipre.Length > 0 Then
                    Objtt1.Items.Add(ipre.ToString)
                    Objtt1.Items.Add("  ")
                End If
            End If
        Next
        ' MaximoTotal is the last index the page handler may print; with no lines it is -1, and
        ' the handler prints only the page header and closing rule.
        MaximoTotal = Objtt1.Items.Count - 1
        Dim Dc2 As Boolean
        Dim objpp1 As New PrintDocument
        objpp1.DefaultPageSettings.Landscape = False
        Try
            AddHandler objpp1.PrintPage, AddressOf My_Hoja_serial1
            NHojaSeriales = nrft
            ' The named printer is used only when ValPrinter accepts it; otherwise the document
            ' keeps the default printer.
            If ValPrinter(ImpresoraAsignada) Then
                objpp1.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
            End If
            ' StandardPrintController prints without the progress dialog of the default
            ' controller.
            objpp1.PrintController = New System.Drawing.Printing.StandardPrintController()
            objpp1.Print()
            Dc2 = True
        Catch ex As Exception
            MsgBox("No se puede imprimir", 0 + 16, "Error de impresora")
            Dc2 = False
        End Try
        Return Dc2
    End Function
    ''' <summary>
    ''' Rebuilds VirtualGrid from Objtt sorted by column 8. A positive GetCoincidens result is used
    ''' as a 1-based VirtualGrid row whose column 4 gains this row's column 4 amount; otherwise the
    ''' whole row is appended. VirtualGrid is not cleared first. Returns True when it holds any
    ''' rows.
    ''' </summary>
    Private Function EpaPreplo() As Boolean
        Objtt.Sort(Objtt.Columns(8), System.ComponentModel.ListSortDirection.Ascending)
        Dim La As Integer = 0
        Dim Lb As Integer = Objtt.RowCount - 1
        For La = 0 To Lb
            Dim pos As Integer = GetCoincidens(Objtt(8, La).Value, 8)
            If pos > 0 Then
                Dim vealorsitoXX As Double = 0
                Dim IposiLx As Int32 = 4
                ' A non-numeric amount adds 0 instead of throwing.
                If IsNumeric(Objtt(IposiLx, La).Value) Then vealorsitoXX = Objtt(4, La).Value
                With VirtualGrid(IposiLx, pos - 1)
                    .Value = .Value + vealorsitoXX
                End With
            Else
                ' The array has ColumnCount + 1 slots, so the last slot stays Nothing in the added
                ' row.
                Dim vvals(0 To Objtt.ColumnCount) As String
                Dim celc As Integer
                For celc = 0 To Objtt.ColumnCount - 1
                    vvals(celc) = Objtt(celc, La).Value
                Next
                VirtualGrid.Rows.Add(vvals)
            End If
        Next
        If VirtualGrid.RowCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Copies Objtt, sorted by column 8, into VirtualGrid after PreparaVirtualGrid(11), inserting a
    ''' subtotal row after each run of equal column 8 values. It resets ItemsImpresos and sets
    ''' MaximoTotal to the last VirtualGrid row so printing can walk the grid from the start.
    ''' </summary>
    Private Function EpaPreploDoc() As Boolean
        Objtt.Sort(Objtt.Columns(8), System.ComponentModel.ListSortDirection.Ascending)
        Dim La As Integer = 0
        PreparaVirtualGrid(11)
        Dim NG As Boolean = False
        Dim TotalCorte As Double = 0
        Dim NendC As String = ""
        Dim LossTT As Boolean = False
        Dim Lb As Integer = Objtt.RowCount - 1
        For La = 0 To Lb
            ' Columns 0 to 6 keep their places, column 7 is dropped and columns 8, 9 and 10 move
            ' to slots 7, 8 and 9; slots 10 and 11 stay empty.
            Dim PreR(0 To 11) As String
            PreR(0) = Objtt(0, La).Value
            PreR(1) = Objtt(1, La).Value
            PreR(2) = Objtt(2, La).Value
            PreR(3) = Objtt(3, La).Value
            PreR(4) = Objtt(4, La).Value
            PreR(5) = Objtt(5, La).Value
            PreR(6) = Objtt(6, La).Value
            PreR(7) = Objtt(8, La).Value
            PreR(8) = Objtt(9, La).Value
            PreR(9) = Objtt(10, La).Value
            VirtualGrid.Rows.Add(PreR)
            ' CDbl throws on a non-numeric column 4 value, unlike the IsNumeric check in
            ' EpaPreplo.
            TotalCorte = TotalCorte + CDbl(Objtt(4, La).Value)
            NendC = Objtt(8, La).Value
            Dim LgNendX As Integer = La + 1
            Dim NleX As Integer = Objtt.Rows.Count - 1
            ' The subtotal row has "***" in column 1, the group key in column 2 and the total in
            ' column 4. It follows the last row or any row whose next row has a different key. The
            ' next row is read only when this is not the last index. Keys A, A, B with amounts 2,
            ' 3, 4 give A 2, A 3, *** A 5, B 4, *** B 4.
            If La = NleX Then
                VirtualGrid.Rows.Add("", "***", NendC, "", TotalCorte)
            Else
                If (NendC <> Objtt(8, LgNendX).Value) Then
                    VirtualGrid.Rows.Add("", "***", NendC, "", TotalCorte)
                    TotalCorte = 0
                End If
            End If

        Next
        If VirtualGrid.RowCount > 0 Then
            ItemsImpresos = 0
            MaximoTotal = VirtualGrid.RowCount - 1
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Draws one page each time PrintDocument raises PrintPage. The full header is redrawn on every
    ''' page. ItemsImpresos survives between calls and marks where the line list resumes, while
    ''' ItemsActuales counts lines on the current page only.
    ''' </summary>
    Private Sub My_Hoja_serial1(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim mFormatX As New System.Drawing.StringFormat
        Dim Miparrafo1 As System.Drawing.Font
        Miparrafo1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        Dim p_format As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        p_format.Alignment = StringAlignment.Near
        mFormatX.Alignment = StringAlignment.Far
        Cory = 20
        ' Text starts 70 units left of the margin; right-aligned text uses MarginBounds.Width +
        ' 140 as its right edge.
        CorX = ev.MarginBounds.Left - 70
        ' Plt_Opciones entries 3, 9, 40, 41 and 44 feed TituloFactura's header switch, logo
        ' position, both logo sizes and logo flag.
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        Miparrafo1 = New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)
        ev.Graphics.DrawString("HOJA DE SERIALES", Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 2
        Miparrafo1 = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Regular)
        ev.Graphics.DrawString("Fecha de Emisión: " + FechaEmite1.ToString, Miparrafo1, System.Drawing.Brushes.Black, ev.MarginBounds.Width + 140, Cory, mFormatX)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 1
        Miparrafo1 = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Bold)
        ev.Graphics.DrawString("Pagina: " & Page1, Miparrafo1, System.Drawing.Brushes.Black, ev.MarginBounds.Width + 140, Cory, mFormatX)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 2
        Cory += 2
        Miparrafo1 = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
        ev.Graphics.DrawString(ClienteSTR.ToString, Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += Miparrafo1.GetHeight(ev.Graphics)
        Miparrafo1 = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        ev.Graphics.DrawString(IDpais.ToString + ": " + cii1.ToString + " - " + clinti1.ToString, Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 5
        Miparrafo1 = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        ev.Graphics.DrawString("Corresponde a la Factura  " + NHojaSeriales, Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 5
        ev.Graphics.DrawLine(System.Drawing.Pens.Gray, CorX, Cory, ev.MarginBounds.Width + 140, Cory)
        Cory += 5
        Miparrafo1 = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        ev.Graphics.DrawString("Descripción Y ESPECIFICACIÓN DE SERIALES ", Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
        Cory += Miparrafo1.GetHeight(ev.Graphics) + 5
        ' Lines are drawn until Y reaches 85 units above the bottom margin or every line has
        ' printed; AndAlso stops the list being indexed once ItemsImpresos passes MaximoTotal.
        Do
            If ItemsImpresos <= MaximoTotal AndAlso Objtt1.Items.Item(ItemsActuales).ToString <> "" Then
                ' Lines marked "*" print in 9 pt bold without the marker; serial and spacer lines
                ' print in 8 pt, indented by 20.
                If Microsoft.VisualBasic.Left(Objtt1.Items.Item(ItemsImpresos).ToString, 1) = "*" Then
                    Miparrafo1.Dispose()
                    Miparrafo1 = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(Objtt1.Items.Item(ItemsImpresos).ToString, 2), Miparrafo1, System.Drawing.Brushes.Black, CorX, Cory)
                Else
                    Miparrafo1.Dispose()
                    Miparrafo1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
                    ev.Graphics.DrawString(Objtt1.Items.Item(ItemsImpresos).ToString, Miparrafo1, System.Drawing.Brushes.Black, CorX + 20, Cory)
                End If
                Cory += Miparrafo1.GetHeight(ev.Graphics) + 4
                ItemsImpresos += 1
                ItemsActuales += 1
            End If
        Loop Until Cory >= ev.MarginBounds.Bottom - 85 OrElse ItemsImpresos > MaximoTotal
        ' On the last page a closing rule is drawn, and the counters and Y are reset so the list
        ' can be printed again. Otherwise a continuation note is drawn, ItemsImpresos is kept so
        ' the next page resumes at the first unprinted line, and Page1 goes up by one.
        If ItemsImpresos > MaximoTotal Then
            CorX = ev.MarginBounds.Left - 70
            ev.Graphics.DrawLine(System.Drawing.Pens.Black, CorX, Cory, ev.MarginBounds.Width + 140, Cory)
            ItemsActuales = 0
            ItemsImpresos = 0
            Cory = 20
            ev.HasMorePages = False
        Else
            ev.Graphics.DrawString("Continua en la siguiente página ", New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.Black, CorX, Cory)
            ItemsActuales = 0
            Cory = 20
            Page1 += 1
            ev.HasMorePages = True
        End If

    End Sub
    ''' <summary>
    ''' Draws the optional logo and the company header, returning the Y below them. The logo needs
    ''' logo.png in the company's Servicios folder and siIMprimeLogo = 1, and is drawn NsizeLogoH
    ''' wide by NsizeLogoW high. SinoEncabezado 1 adds the text block; any other value draws only
    ''' the logo.
    ''' </summary>
    Friend Function TituloFactura(ByVal ev As Printing.PrintPageEventArgs, ByVal SinoEncabezado As Int16, ByVal Corey As Integer, ByVal Corex As Integer, ByVal IubicaLogoX As Int16, ByVal NsizeLogoH As Integer, ByVal NsizeLogoW As Integer, ByVal siIMprimeLogo As Byte) As Integer
        Dim Miparrafo As Font
        Dim Miparrafo1 As Font
        Miparrafo = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        Miparrafo1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        Dim p_format As New System.Drawing.StringFormat()
        Dim p_format1 As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        Dim P_format11 As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        P_format11.Alignment = StringAlignment.Center
        p_format1.Alignment = StringAlignment.Near
        p_format.Alignment = StringAlignment.Far
        Dim Suma1 As Integer = 0
        Dim sumay As Integer = 0
        Dim sumawx As Integer = 0
        Dim sumawy As Integer = 0
        If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios\logo.png") And siIMprimeLogo = 1 Then
            Dim corxl As Integer = Corex
            ' IubicaLogoX 1 puts the logo on the left with the text shifted right by its width
            ' plus 1. Values 2, 3 and 4 put it left, centred or right with the text pushed below
            ' it by its height. Any other value puts it on the right, leaves the text at the top
            ' and shortens the rule.
            If IubicaLogoX = 1 Then
                Suma1 = NsizeLogoH + 1
                corxl = Corex
                sumawy = 0
            ElseIf IubicaLogoX = 2 Then
                Suma1 = 0
                corxl = Corex
                sumawy = NsizeLogoW
            ElseIf IubicaLogoX = 3 Then
                Suma1 = 0
                corxl = ((ev.MarginBounds.Width + 60) / 2) - (NsizeLogoH / 2)
                sumawy = NsizeLogoW
            ElseIf IubicaLogoX = 4 Then
                Suma1 = 0
                ' X = Width + 60 - (width - 100) = Width + 160 - width; with a margin width of 600
                ' and a logo 150 wide, the logo spans 610 to 760, the same right end as the header
                ' rule.
                corxl = ev.MarginBounds.Width + 60 - (NsizeLogoH - 100)
                sumawy = NsizeLogoW
            Else
                ' The header rule then ends at Width + 160 minus the logo width, the logo's left
                ' edge, which is 610 in the example above.
                sumawx = NsizeLogoH
                sumawy = 0
                corxl = ev.MarginBounds.Width + 60 - (NsizeLogoH - 100)
            End If
            Using imgLogo As Image = Image.FromFile(RutaMain.ToString + EmpFolder + "Servicios\logo.png")
                ev.Graphics.DrawImage(imgLogo, corxl, Corey, NsizeLogoH, NsizeLogoW)
            End Using
        End If
        ' Only cases 2 to 4 add the logo height here; in case 1 and the fallback the text starts
        ' level with the logo's top.
        Corey = Corey + sumawy
        If SinoEncabezado = 1 Then
            ev.Graphics.DrawString(NombreEmpresa.ToString, Miparrafo, System.Drawing.Brushes.DarkBlue, Corex + Suma1, Corey)
            Corey = Corey + 20
            ev.Graphics.DrawString(IDpais.ToString + " " + RifEmpresa.ToString, Miparrafo1, System.Drawing.Brushes.Black, Corex + Suma1, Corey)
            Corey = Corey + 15
            Dim pointX = ev.MarginBounds.Width + 160 - sumawx
            ev.Graphics.DrawLine(System.Drawing.Pens.Blue, Corex + Suma1, Corey, pointX, Corey)
            Corey = Corey + 1
            Miparrafo1 = New System.Drawing.Font("Arial", 6, System.Drawing.FontStyle.Regular)
            ev.Graphics.DrawString(DirEmpresa.ToString, Miparrafo1, System.Drawing.Brushes.Black, Corex + Suma1, Corey)
            Corey = Corey + 10
            ev.Graphics.DrawString("Teléfonos: " + TelEmpresa.ToString, Miparrafo1, System.Drawing.Brushes.Black, Corex + Suma1, Corey)
            Corey = Corey + 10
            ' The fiscal message is printed only when it is longer than one character.
            If MensajeInAlldocsFiscales.ToString.Length > 1 Then
                ev.Graphics.DrawString(MensajeInAlldocsFiscales.ToString, Miparrafo1, System.Drawing.Brushes.Black, Corex + Suma1, Corey)
                Corey = Corey + 10
            End If
            Corey = Corey + 10
        End If
        Return Corey
    End Function
    ''' <summary>
    ''' Draws a plain ticket header at X 0 in 8 pt, advancing Y by tam_espaciado per line, and
    ''' returns the Y after a final 10-unit gap. Fields are cut to isizes characters. The name and
    ''' address may use a second line, so with isizes 32 a 70-character name prints characters 1–32,
    ''' then 33–64, and drops the rest.
    ''' </summary>
    Friend Function TituloFacturaTicket(ByVal ev As Printing.PrintPageEventArgs, ByVal corey As Integer, ByVal corex As Integer, ByVal isizes As Integer, ByVal tam_espaciado As Integer) As Integer
        Dim fuente As String = "Arial"
        Dim FontCel As New Font(fuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Left(NombreEmpresa.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        If NombreEmpresa.ToString.Length > isizes Then
            corey = corey + tam_espaciado
            ev.Graphics.DrawString(Mid(NombreEmpresa.ToString, (isizes + 1), isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        End If
        corey = corey + tam_espaciado
        ev.Graphics.DrawString(Left(IDpais.ToString + ": " + RifEmpresa.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        corey = corey + tam_espaciado
        ev.Graphics.DrawString(Left(DirEmpresa.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        If DirEmpresa.ToString.Length > isizes Then
            corey = corey + tam_espaciado
            ev.Graphics.DrawString(Mid(DirEmpresa.ToString, (isizes + 1), isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        End If
        corey = corey + tam_espaciado
        ev.Graphics.DrawString(Left(TelEmpresa.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
        corey = corey + tam_espaciado
        ' mensajeOtro needs more than one character and is cut to isizes; the fiscal message
        ' prints uncut on one line; MensajeINAlldocs prints when non-empty and is cut to isizes.
        If mensajeOtro.Length > 1 Then
            ev.Graphics.DrawString(Left(mensajeOtro.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
            corey = corey + tam_espaciado
        End If
        If MensajeInAlldocsFiscales.Length > 1 Then
            ev.Graphics.DrawString(MensajeInAlldocsFiscales.ToString, FontCel, System.Drawing.Brushes.Black, 0, corey)
            corey = corey + tam_espaciado
        End If
        If MensajeINAlldocs.ToString.Length > 0 Then
            ev.Graphics.DrawString(Left(MensajeINAlldocs.ToString, isizes), FontCel, System.Drawing.Brushes.Black, 0, corey)
            corey = corey + tam_espaciado
        End If
        corey = corey + 10
        Return corey
    End Function
    ''' <summary>
    ''' Centred ticket header: each field is drawn into a tam_ancho-wide rectangle with centre
    ''' alignment, so GDI+ wraps text inside it, and Y advances by the rectangle height. When
    ''' present and siIMprimeLogo is 1, the logo is drawn 130 by 130, centred on tam_ancho, and
    ''' takes 140 units.
    ''' </summary>
    Friend Function TituloFacturaTicket_Best(ByVal ev As Printing.PrintPageEventArgs, ByVal corey As Integer, ByVal corex As Integer, ByVal isizes As Integer, ByVal tam_ancho As Integer, ByVal siIMprimeLogo As Byte) As Integer
        Dim Miparrafo As Font
        Dim Miparrafo1 As Font
        Miparrafo = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)
        Miparrafo1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        Dim p_format As New System.Drawing.StringFormat()
        Dim p_format1 As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        Dim P_format11 As New System.Drawing.StringFormat(StringFormatFlags.NoClip)
        P_format11.Alignment = StringAlignment.Center
        p_format1.Alignment = StringAlignment.Near
        p_format.Alignment = StringAlignment.Far
        If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios\logo.png") And siIMprimeLogo = 1 Then
            Dim corxl As Integer = tam_ancho / 2 - 65
            Using imgLogo As Image = Image.FromFile(RutaMain.ToString + EmpFolder + "Servicios\logo.png")
                ev.Graphics.DrawImage(imgLogo, corxl, corey, 130, 130)
            End Using
            corey = corey + 140
        End If
        Dim tamy As Integer = Miparrafo.GetHeight(ev.Graphics)
        ' A name longer than isizes characters gets a box two lines high.
        If NombreEmpresa.Length > isizes Then tamy = Miparrafo.GetHeight(ev.Graphics) * 2
        Dim rect = New Rectangle(corex, corey, tam_ancho, tamy)
        ev.Graphics.DrawString(NombreEmpresa.ToString, Miparrafo, System.Drawing.Brushes.Black, rect, P_format11)
        corey = corey + tamy
        rect = New Rectangle(corex, corey, tam_ancho, Miparrafo.GetHeight(ev.Graphics))
        ev.Graphics.DrawString(IDpais.ToString + " " + RifEmpresa.ToString, Miparrafo, System.Drawing.Brushes.Black, rect, P_format11)
        corey = corey + Miparrafo.GetHeight(ev.Graphics) + 2
        ' The rule runs from corex to the absolute X tam_ancho, not to corex + tam_ancho.
        Dim pointX As Integer = tam_ancho
        ev.Graphics.DrawLine(System.Drawing.Pens.Blue, corex, corey, pointX, corey)
        corey = corey + 1
        Miparrafo1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
        rect = New Rectangle(corex, corey, tam_ancho, Miparrafo1.GetHeight(ev.Graphics))
        ev.Graphics.DrawString(DirEmpresa.ToString, Miparrafo1, System.Drawing.Brushes.Black, rect, P_format11)
        corey = corey + Miparrafo1.GetHeight(ev.Graphics) + 2
        rect = New Rectangle(corex, corey, tam_ancho, Miparrafo1.GetHeight(ev.Graphics))
        ev.Graphics.DrawString("Teléfonos: " + TelEmpresa.ToString, Miparrafo1, System.Drawing.Brushes.Black, rect, P_format11)
        corey = corey + Miparrafo1.GetHeight(ev.Graphics)
        Dim msal As Integer
        Dim contg As Integer
        Dim tolxcop As Integer
        If mensajeOtro.Length > 1 Then
            ' Estimates the lines the message needs. A line is counted each time contg reaches
            ' isizes (every isizes + 1 positions) and once at the end, then one more is added.
            ' With isizes 40, a 50-character message counts at 40 and at 50, plus 1, giving 3
            ' lines; a 10-character message gives 2.
            For msal = 0 To Len(mensajeOtro.ToString)
                If contg = isizes Or msal = mensajeOtro.ToString.Length Then
                    tolxcop = tolxcop + 1
                    contg = 0
                Else
                    contg = contg + 1
                End If
            Next
            tolxcop = tolxcop + 1
            rect = New Rectangle(corex, corey, tam_ancho, tolxcop * Miparrafo1.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(mensajeOtro.ToString, Miparrafo1, System.Drawing.Brushes.Black, rect, P_format11)
            corey = corey + tolxcop * Miparrafo1.GetHeight(ev.Graphics)
        End If
        ' This message and the fiscal one below use the same line estimate with their own
        ' counters.
        If MensajeINAlldocs.Length > 1 Then
            Dim conth As Integer
            Dim totols As Integer
            Dim Tlamsg As Integer
            Dim msalx As Integer
            Tlamsg = Len(MensajeINAlldocs.ToString)
            For msalx = 0 To Tlamsg
                If conth = isizes Or msalx = MensajeINAlldocs.ToString.Length Then
                    totols = totols + 1
                    conth = 0
                Else
                    conth = conth + 1
                End If
            Next
            totols = totols + 1
            rect = New Rectangle(corex, corey, tam_ancho, totols * Miparrafo1.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(MensajeINAlldocs.ToString, Miparrafo1, System.Drawing.Brushes.Black, rect, P_format11)
            corey = corey + totols * Miparrafo1.GetHeight(ev.Graphics)
        End If
        If MensajeInAlldocsFiscales.Length > 1 Then
            Dim conth As Integer
            Dim totols As Integer
            Dim Tlamsg As Integer
            Dim msalx As Integer
            Tlamsg = Len(MensajeInAlldocsFiscales.ToString)
            For msalx = 0 To Tlamsg
                If conth = isizes Or msalx = MensajeInAlldocsFiscales.ToString.Length Then
                    totols = totols + 1
                    conth = 0
                Else
                    conth = conth + 1
                End If
            Next
            totols = totols + 1
            rect = New Rectangle(corex, corey, tam_ancho, totols * Miparrafo1.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(MensajeInAlldocsFiscales.ToString, Miparrafo1, System.Drawing.Brushes.Black, rect, P_format11)
            corey = corey + totols * Miparrafo1.GetHeight(ev.Graphics)
        End If
        ' A further line height is left below the header before returning.
        corey = corey + Miparrafo1.GetHeight(ev.Graphics)

        Return corey
    End Function 'Titulo Factura Ticket 

End Class
