' Draws printed report headers and X/Z register reports onto System.Drawing print pages, and
' builds a text line that states totals at an exchange rate. Each Titulo* function draws company
' name, tax id, address, phones and an optional message starting at a given vertical position, and
' returns the next free position so the caller keeps drawing below the header. ReporteXoZ asks for
' a printer, sets the shared TipoTicket and attaches PrXZLocalReportSF or PrXZLocalReportBest as
' the page handler. Both handlers draw every row of Lreports.dbh while advancing the shared Cory,
' then close and dispose Lreports, so it must be filled again before the next print.
' GavetaByPrinter and CuponSorteo each print one document through their own page handler.
Imports Clinicas.ModMain
Imports Clinicas.modalCentral
Imports System.Data.SqlClient
Imports System.Text
Imports System.Drawing.Printing
Imports Clinicas.FacturacionPro
Imports System.Web.Script.Serialization
Partial Public Class Facturacion

    ''' <summary>
    ''' Draws the full-page header with an optional logo at Corey/Corex and returns the y coordinate
    ''' just below the page number. IubicaLogoX picks where the logo sits and how the text moves
    ''' around it. NsizeLogoH is passed to DrawImage as the drawn width and NsizeLogoW as the drawn
    ''' height.
    ''' </summary>
    Friend Function TituloReportes(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, ByVal Corey As Integer, ByVal Corex As Integer, ByVal IubicaLogoX As Int16, ByVal NsizeLogoH As Integer, ByVal NsizeLogoW As Integer, ByVal LaPagina As Integer, siIMprimeLogo As Byte) As Integer
        Dim TituloE As New Font("Arial", 12, FontStyle.Bold)
        Dim Pie As New Font("Arial", 8, FontStyle.Bold)
        Dim sf As New StringFormat
        Dim sf1 As New StringFormat(StringFormatFlags.NoClip)
        Dim sf2 As New StringFormat(StringFormatFlags.NoClip)

        sf1.Alignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Far

        Dim ancho_x As Integer = 0

        Dim ancho_y As Integer = 0
        Dim cx As Integer = 0
        Dim cy As Integer = 0
        ' A zero height means no size was configured, so both sides fall back to 100 and any width
        ' passed in is ignored.
        If NsizeLogoH = 0 Then
            NsizeLogoH = 100
            NsizeLogoW = 100
        End If
        ' The logo is drawn only when the file exists and siIMprimeLogo is 1. Otherwise ancho_x,
        ' cx and cy stay 0, and the text starts at Corex, Corey.
        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") And siIMprimeLogo = 1 Then
            Dim pbr1 = Corex
            ' Mode 1 puts the logo at the left with the text beside it, shifted right by the logo
            ' width plus 1. Modes 2 to 4 put the logo above the text (left, centred, right), and
            ' cy pushes the text down by the logo height. Any other mode puts the logo at the
            ' right beside the text, and cx shortens the rule.
            If IubicaLogoX = 1 Then
                ancho_x = NsizeLogoH + 1
                pbr1 = Corex
                cy = 0
            ElseIf IubicaLogoX = 2 Then
                ancho_x = 0
                pbr1 = Corex
                cy = NsizeLogoW
            ElseIf IubicaLogoX = 3 Then
                ancho_x = 0
                ' Centres the logo on half of (margin width + 60). With a margin width of 700 and
                ' a 100 wide logo: 760/2 - 50 = 330.
                pbr1 = ((ev.MarginBounds.Width + 60) / 2) - (NsizeLogoH / 2)
                cy = NsizeLogoW
            ElseIf IubicaLogoX = 4 Then
                ancho_x = 0
                ' Right placement moves left by the logo's width beyond 100. With a margin width
                ' of 700, a 100 wide logo lands at 760 and a 150 wide logo at 710.
                pbr1 = ev.MarginBounds.Width + 60 - (NsizeLogoH - 100)
                cy = NsizeLogoW
            Else
                cx = NsizeLogoH
                cy = 0
                pbr1 = ev.MarginBounds.Width + 60 - (NsizeLogoH - 100)
            End If

            Dim iml = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
            ev.Graphics.DrawImage(iml, pbr1, Corey, NsizeLogoH, NsizeLogoW)
            iml.Dispose()
        End If
        Corey += cy
        ev.Graphics.DrawString(NombreEmpresa.ToString, TituloE, Brushes.DarkBlue, Corex + ancho_x, Corey)

        ' GetHeight returns a Single, and adding it to the Integer Corey rounds the sum back to a
        ' whole pixel.
        Corey += TituloE.GetHeight(ev.Graphics) 'siguiente renglon
        ev.Graphics.DrawString(IDpais.ToString & " " + RifEmpresa.ToString(), Pie, Brushes.Black, Corex + ancho_x, Corey)

        Corey += Pie.GetHeight(ev.Graphics) + 3 ' siguiente renglon
        ' dc is both the right end of the rule and the right edge that the date and page number
        ' are aligned to. With a margin width of 700, it is 860, or 760 when a beside-right logo
        ' 100 wide sets cx.
        Dim dc = ev.MarginBounds.Width + 160 - cx
        ev.Graphics.DrawLine(Pens.Blue, Corex + ancho_x, Corey, dc, Corey)

        Corey += 1 'siguiente renglon
        Pie = New Font("Arial", 6, FontStyle.Regular)
        ev.Graphics.DrawString(DirEmpresa.ToString(), Pie, Brushes.Black, Corex + ancho_x, Corey)

        Corey += Pie.GetHeight(ev.Graphics) + 1 'siguiente renglon
        ev.Graphics.DrawString("Teléfonos: " + TelEmpresa.ToString(), Pie, Brushes.Black, Corex + ancho_x, Corey)
        ' The extra message gets its own line only when it has more than one character.
        If mensajeOtro.ToString.Length > 1 Then
            Corey += Pie.GetHeight(ev.Graphics) 'siguiente renglon
            ev.Graphics.DrawString(mensajeOtro.ToString(), Pie, Brushes.Black, Corex + ancho_x, Corey)
        End If

        Pie = New Font("Arial", 8, FontStyle.Regular)
        ' The date is right-aligned to dc and shares the row of the last left-hand line (phones or
        ' message), because Corey is not advanced first.
        ev.Graphics.DrawString("Fecha: " + Main.LblFecaja.Text, Pie, Brushes.Black, dc, Corey, sf)

        Corey += Pie.GetHeight(ev.Graphics) 'siguiente renglon
        Pie = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString("Pagina: " & LaPagina, Pie, Brushes.Black, dc, Corey, sf)

        Corey += Pie.GetHeight(ev.Graphics)
        Return Corey

    End Function
    ''' <summary>
    ''' Ticket header drawn in plain text at x = 0, with isizes characters per line and
    ''' tam_espaciado pixels between lines.
    ''' </summary>
    Friend Function TituloReportesTicket(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, ByVal corey As Integer, ByVal corex As Integer, ByVal isizes As Integer, ByVal tam_espaciado As Integer) As Integer
        Dim letraf As String = "Arial"
        Dim Pie As New Font(letraf, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Strings.Left(NombreEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, corey)
        ' Name and address wrap to at most two lines: Left takes characters 1 to isizes and Mid
        ' takes the next isizes. With isizes 40, an 95 character name prints characters 1-40 and
        ' 41-80, and 81-95 are not printed.
        If NombreEmpresa.ToString.Length > isizes Then
            corey += tam_espaciado 'siguiente renglon
            ev.Graphics.DrawString(Strings.Mid(NombreEmpresa.ToString(), isizes + 1, isizes), Pie, Brushes.Black, 0, corey)
        End If
        corey += tam_espaciado ' siguiente renglon
        ev.Graphics.DrawString(Strings.Left(IDpais.ToString + ": " + RifEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, corey)

        corey += tam_espaciado 'siguiente renglon
        ev.Graphics.DrawString(Strings.Left(DirEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, corey)
        If DirEmpresa.ToString.Length > isizes Then
            corey += tam_espaciado 'siguiente renglon
            ev.Graphics.DrawString(Strings.Mid(DirEmpresa.ToString(), isizes + 1, isizes), Pie, Brushes.Black, 0, corey)
        End If

        corey += tam_espaciado 'siguiente renglon
        ev.Graphics.DrawString(Strings.Left(TelEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, corey)

        corey += tam_espaciado 'siguiente renglon
        ' Only the first isizes characters of the message are printed, and the line is skipped
        ' when the message has one character or none.
        If mensajeOtro.Length > 1 Then
            ev.Graphics.DrawString(Strings.Left(mensajeOtro.ToString(), isizes), Pie, Brushes.Black, 0, corey)
            corey += tam_espaciado ' siguiente renglon
        End If

        ' A fixed 10 pixel gap separates the header from the body.
        corey += 10 'siguiente renglon
        Return corey
    End Function
    ''' <summary>
    ''' Ticket header centred in a box tam_ancho wide. Every text line is drawn into a Rectangle
    ''' with sf1, so it is centred between corex and corex + tam_ancho.
    ''' </summary>
    Friend Function TituloReportesTicket_Best(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, ByVal corey As Integer, ByVal corex As Integer, ByVal isizes As Integer, ByVal tam_ancho As Integer, siIMprimeLogo As Byte) As Integer
        Dim TituloE As New Font("Arial", 10, FontStyle.Bold)
        Dim Pie As New Font("Arial", 8, FontStyle.Bold)
        Dim sf As New StringFormat
        Dim sf1 As New StringFormat(StringFormatFlags.NoClip)
        Dim sf2 As New StringFormat(StringFormatFlags.NoClip)

        sf1.Alignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Far

        Dim rc As Rectangle


        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") And siIMprimeLogo = 1 Then
            Dim iml = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
            ' Centres the fixed 130x130 logo: for tam_ancho 280, xz = 140 - 65 = 75. The 140 step
            ' afterwards leaves a 10 pixel gap under the logo.
            Dim xz As Integer = (tam_ancho / 2) - (65)
            ev.Graphics.DrawImage(iml, xz, corey, 130, 130)
            iml.Dispose()
            corey += 140
        End If

        rc = New Rectangle(corex, corey, tam_ancho, TituloE.GetHeight(ev.Graphics))
        ev.Graphics.DrawString(NombreEmpresa.ToString, TituloE, Brushes.Black, rc, sf1)

        corey += TituloE.GetHeight(ev.Graphics)
        rc = New Rectangle(corex, corey, tam_ancho, TituloE.GetHeight(ev.Graphics))
        ev.Graphics.DrawString(IDpais.ToString & " " + RifEmpresa.ToString(), TituloE, Brushes.Black, rc, sf1)

        corey += TituloE.GetHeight(ev.Graphics) + 2
        Dim dc = tam_ancho
        ev.Graphics.DrawLine(Pens.Blue, corex, corey, dc, corey)

        corey += 1 'siguiente renglon
        Pie = New Font("Arial", 8, FontStyle.Regular)
        rc = New Rectangle(corex, corey, tam_ancho, Pie.GetHeight(ev.Graphics))
        ev.Graphics.DrawString(DirEmpresa.ToString(), Pie, Brushes.Black, rc, sf1)

        corey += Pie.GetHeight(ev.Graphics) + 2
        rc = New Rectangle(corex, corey, tam_ancho, Pie.GetHeight(ev.Graphics))
        ev.Graphics.DrawString("Teléfonos: " + TelEmpresa.ToString(), Pie, Brushes.Black, rc, sf1)
        corey += Pie.GetHeight(ev.Graphics)
        ' The loop estimates how many lines the message needs so the rectangle is tall enough for
        ' DrawString to wrap it. Every isizes characters counts one line, the end of the text
        ' counts one more, and 1 is added after the loop. With isizes 40 and 85 characters, lines
        ' are counted at positions 40, 81 and 85, plus 1, giving 4 line heights.
        If mensajeOtro.Length > 1 Then
            Dim iml As Integer = Len(mensajeOtro.ToString())
            Dim ij As Integer
            Dim kkc As Integer = 0
            Dim nlner As Integer = 0
            For ij = 0 To iml Step 1
                If kkc = isizes Or ij = mensajeOtro.ToString.Length Then
                    nlner = nlner + 1
                    kkc = 0
                Else
                    kkc = kkc + 1
                End If
            Next
            nlner += 1
            rc = New Rectangle(corex, corey, tam_ancho, nlner * Pie.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(mensajeOtro.ToString(), Pie, Brushes.Black, rc, sf1)
            ' Corey moves past the whole estimated block, not just past the lines actually used by
            ' the wrapped text.
            corey += nlner * Pie.GetHeight(ev.Graphics) 'siguiente renglon
        End If
        corey += Pie.GetHeight(ev.Graphics)


        Return corey
    End Function

    ''' <summary>
    ''' Sends a one-page document rendered by Gaveta_Secuences to the named printer.
    ''' StandardPrintController prints without the progress dialog. Any exception is swallowed, and
    ''' the Boolean result is never set.
    ''' </summary>
    Friend Function GavetaByPrinter(ByVal nombreprinter As String) As Boolean
        Dim ImprimirPrt As New PrintDocument()


        Try

            AddHandler ImprimirPrt.PrintPage, AddressOf Gaveta_Secuences
            ImprimirPrt.DefaultPageSettings.PrinterSettings.PrinterName = nombreprinter
            ImprimirPrt.PrintController = New StandardPrintController()
            ImprimirPrt.Print()

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Draws two strings, built from control characters and line feeds, as text at the page origin.
    ''' HasMorePages = False ends the job after this single page.
    ''' </summary>
    Private Sub Gaveta_Secuences(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim kadenk1 As String = Chr(29) & "a" & Chr(1) & Chr(27) & "p" & Chr(48)

        Dim kadenk2 As String = vbLf + vbLf + vbLf + vbLf + vbLf + vbLf + Chr(29) & "V1" & Chr(12)

        ev.Graphics.DrawString(kadenk1, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 0, 0)
        ev.Graphics.DrawString(kadenk2, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 0, 0)
        ev.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Builds the exchange-rate note for a document total. Each component (taxable base with tax,
    ''' exempt, IGTF) is included only when it is greater than 0. The "BCV " label is added only for
    ''' the Vzla country code.
    ''' </summary>
    Private Function ColetillaTasaCambio(ByVal NmontoTotal As Double, ByVal NBasesA As Double, ByVal NtaxA As Double, ByVal Nexento As Double, ByVal Nigtf As Double) As String
        Dim Linbaja As String = ""
        Dim lleva45 As String = ""
        Dim Lvmoneda As String = ""
        If MyCodeCountry = CodigosPaises.Vzla Then
            Lvmoneda = "BCV "
        End If

        ' When the selected currency MonedaSe differs from Mone, the rate for MonedaSe is always
        ' fetched into the shared LocalVmoneda1, and the amounts are printed unconverted in Mone.
        If MonedaSe.ToString <> Mone.ToString Then
            LocalVmoneda1 = DevMonedaValorcambioDeCobroDBL(MonedaSe.ToString)

            If NBasesA > 0 Then lleva45 += " (B.I. " + My_Formati(NBasesA, decTot, 1) + "   " + IVApais.ToString + " " + My_Formati(NtaxA, decTot, 1) + ") "
            If Nexento > 0 Then lleva45 += " (Exento " + My_Formati(Nexento, decTot, 1) + ") "

            If Nigtf > 0 Then lleva45 += " (IGTF " + My_Formati(Nigtf, decTot, 1) + ") "
            Linbaja = "Total en " + Mone.ToString + " " + My_Formati(NmontoTotal, decTot, 1) + lleva45 + ", Calculado a Tasa " + Lvmoneda + Mone.ToString + " " & LocalVmoneda1 & " Por " + MonedaSe.ToString


        Else

            ' Otherwise the amounts are converted to Monex1 with LTmonedaCH. The rate is fetched
            ' only when LocalVmoneda1 is still 0, so a rate cached by an earlier call is reused.
            If LocalVmoneda1 = 0 Then LocalVmoneda1 = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
            If NBasesA > 0 Then lleva45 += " (B.I. " + My_Formati(LTmonedaCH(LocalVmoneda1, NBasesA, Monex1.ToString), decTot, 1) + "   " + IVApais.ToString + " " + My_Formati(LTmonedaCH(LocalVmoneda1, NtaxA, Monex1.ToString), decTot, 1) + ") "
            If Nexento > 0 Then lleva45 += " (Exento " + My_Formati(LTmonedaCH(LocalVmoneda1, Nexento, Monex1.ToString), decTot, 1) + ") "

            If Nigtf > 0 Then lleva45 += " (IGTF " + My_Formati(LTmonedaCH(LocalVmoneda1, Nigtf, Monex1.ToString), decTot, 1) + ") "
            Linbaja = "Total en " + Monex1.ToString + " " + My_Formati(LTmonedaCH(LocalVmoneda1, NmontoTotal, Monex1.ToString), decTot, 1) + lleva45 + ", Calculado a Tasa " + Lvmoneda + Mone.ToString + " " & LocalVmoneda1 & " Por " + Monex1.ToString
        End If

        Return Linbaja
    End Function
    ''' <summary>
    ''' Prints the X/Z report only after the user confirms the print dialog; Cancel prints nothing.
    ''' TipodePrintin selects the handler and sets TipoTicket, which the handlers read to pick the
    ''' 40 or 30 character layout. Any exception is shown in a message box.
    ''' </summary>
    Public Function ReporteXoZ(ByVal TipodePrintin As String, ByVal VeroImprimir As Boolean) As Boolean
        Dim ImprimirPrt As New PrintDocument()
        Try


            Dim pageSettings As New PageSettings()
            Dim previewDlg As New PrintPreviewDialog()
            Dim printDlg As New PrintDialog
            printDlg.UseEXDialog = True
            ImprimirPrt.DefaultPageSettings = pageSettings
            printDlg.Document = ImprimirPrt
            Dim result As DialogResult = printDlg.ShowDialog()
            If result = DialogResult.OK Then
                If TipodePrintin = "Ticket" Then
                    TipoTicket = 0
                    AddHandler ImprimirPrt.PrintPage, AddressOf PrXZLocalReportBest

                ElseIf TipodePrintin = "Ticket Mini" Then
                    TipoTicket = 1
                    AddHandler ImprimirPrt.PrintPage, AddressOf PrXZLocalReportBest

                ElseIf TipodePrintin = "Ticket SF 40" Then
                    TipoTicket = 0
                    AddHandler ImprimirPrt.PrintPage, AddressOf PrXZLocalReportSF

                ElseIf TipodePrintin = "Ticket SF 30" Then
                    TipoTicket = 1
                    AddHandler ImprimirPrt.PrintPage, AddressOf PrXZLocalReportSF

                Else
                    ' An unknown type uses PrXZLocalReportBest but leaves TipoTicket at whatever
                    ' value a previous call set.
                    AddHandler ImprimirPrt.PrintPage, AddressOf PrXZLocalReportBest
                End If
                ImprimirPrt.PrintController = New StandardPrintController()
                ImprimirPrt.Print()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Function
    ''' <summary>
    ''' Fixed-spacing X/Z layout: 13 pixels per line, and every text is cut to isizes characters (40
    ''' for TipoTicket 0, otherwise 30).
    ''' </summary>
    Private Sub PrXZLocalReportSF(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim letraf As String = "Arial"
        Dim Pie As New Font(letraf, 8, FontStyle.Bold)
        Dim espacio As Integer = 13
        Dim isizes As Int16 = 40
        If TipoTicket = 0 Then
            isizes = 40
        Else
            isizes = 30
        End If
        ' Cory is a shared field and is reset to 40 on every page, so leftover values from other
        ' prints do not shift this report.
        Cory = 40

        ev.Graphics.DrawString(Strings.Left(NombreEmpresa.ToString(), isizes), Pie, Brushes.Blue, 0, Cory)
        Cory += espacio 'siguiente renglon
        Pie = New Font("Arial", 7, FontStyle.Regular)
        ev.Graphics.DrawString(Strings.Left(IDpais.ToString + ": " + RifEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, Cory)

        Cory += espacio 'siguiente renglon
        ev.Graphics.DrawString(Strings.Left(DirEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, Cory)
        Cory += espacio
        ev.Graphics.DrawString(Strings.Left(TelEmpresa.ToString(), isizes), Pie, Brushes.Black, 0, Cory)

        Cory += espacio
        Pie = New Font(letraf, 8, FontStyle.Regular)
        ev.Graphics.DrawString(" " + Main.LblFecaja.Text, Pie, Brushes.Black, 0, Cory)

        Cory += espacio
        ev.Graphics.DrawString(Strings.Left(StrDup(isizes, "-"), isizes), Pie, Brushes.Black, 0, Cory)
        Cory += espacio
        For i As Integer = 0 To Lreports.dbh.Rows.Count - 1
            ' A column 0 value that starts with "***" is a section heading: it is drawn bold on
            ' one line without the marker. Every other row takes two lines, a label and then its
            ' value.
            If Strings.Left(Lreports.dbh(0, i).Value, 3) = "***" Then
                Pie = New Font(letraf, 9, FontStyle.Bold)
                ev.Graphics.DrawString(Strings.Mid(Lreports.dbh(0, i).Value, 4, isizes), Pie, Brushes.Black, 0, Cory)
                Pie = New Font(letraf, 8, FontStyle.Regular)
            Else
                ev.Graphics.DrawString(Strings.Left(Lreports.dbh(0, i).Value, isizes), Pie, Brushes.Black, 0, Cory)
                Cory += espacio
                ' Right-justifies the value by padding. For isizes 40: 19 spaces, a space, then
                ' the last 20 characters of 19 spaces plus the value, 40 characters in all. A
                ' value longer than 20 characters loses its leading characters.
                ev.Graphics.DrawString(Strings.Left(Strings.Space(isizes - 21), isizes - 21) + " " + Strings.Right(Strings.Space(19) & Lreports.dbh(1, i).Value, 20), Pie, Brushes.Black, 0, Cory)
            End If
            Cory += espacio
        Next
        ' Lreports is closed and disposed here, after its grid has been read.
        Lreports.Close()
        Lreports.Dispose()
        Cory += espacio
        ev.Graphics.DrawString(Strings.Left(StrDup(isizes, "-"), isizes), Pie, Brushes.Black, 0, Cory)

        ev.Graphics.DrawString("-", Pie, Brushes.Black, 0, Cory)
        Cory += espacio
        ev.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Font-measured X/Z layout: the header comes from TituloReportesTicket_Best, and row values
    ''' are right-aligned to anchoC (280 pixels for TipoTicket 0, otherwise 190).
    ''' </summary>
    Private Sub PrXZLocalReportBest(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim letraf As String = "Arial"
        Dim Pie As New Font(letraf, 8, FontStyle.Bold)
        Dim sf As New StringFormat
        Dim sf1 As New StringFormat(StringFormatFlags.NoClip)
        Dim sf2 As New StringFormat(StringFormatFlags.NoClip)
        Dim rc As Rectangle


        sf1.Alignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Far
        ' Option 17 sets the top margin in steps of 20 pixels; for example, a value of 3 starts at
        ' 60.
        Cory = Plt_Opciones(17) * 20
        CorX = 0


        Dim isizes As Integer = 40
        Dim anchoC As Integer = 280
        If TipoTicket = 0 Then
            anchoC = 280
            isizes = 40
        Else
            anchoC = 190
            isizes = 30
        End If
        ' Val(Plt_Opciones(44)) becomes the logo flag, so the logo prints only when that option
        ' reads as 1.
        Cory = TituloReportesTicket_Best(ev, Cory, CorX, isizes, anchoC, Val(Plt_Opciones(44)))

        Pie = New Font(letraf, 9, FontStyle.Bold)
        ev.Graphics.DrawString(Strings.Left(Main.LblFecaja.Text, isizes), Pie, Brushes.Black, anchoC, Cory, sf)
        Cory += Pie.GetHeight(ev.Graphics) + 2
        Pie = New Font(letraf, 8, FontStyle.Regular)
        ' The rectangle is only 5 pixels high, and centring isizes*2 "=" characters in it draws a
        ' separator across the ticket width.
        rc = New Rectangle(0, Cory, anchoC, 5)
        ev.Graphics.DrawString(Strings.StrDup(isizes * 2, "="), Pie, Brushes.Black, rc, sf1)
        Cory += Pie.GetHeight(ev.Graphics)

        For i As Integer = 0 To Lreports.dbh.Rows.Count - 1
            If Strings.Left(Lreports.dbh(0, i).Value, 3) = "***" Then
                Pie = New Font(letraf, 9, FontStyle.Bold)
                ev.Graphics.DrawString(Strings.Mid(Lreports.dbh(0, i).Value, 4, isizes), Pie, Brushes.Black, 0, Cory)
                Pie = New Font(letraf, 8, FontStyle.Regular)
            Else
                ' The label is drawn at 7 pt and the value at 8 pt, right-aligned to anchoC on the
                ' next line. Cory then advances by the 8 pt height.
                Pie = New Font(letraf, 7, FontStyle.Regular)
                ev.Graphics.DrawString(Strings.Left(Lreports.dbh(0, i).Value, isizes), Pie, Brushes.Black, 0, Cory)
                Cory += Pie.GetHeight(ev.Graphics)
                Pie = New Font(letraf, 8, FontStyle.Regular)
                ev.Graphics.DrawString(Lreports.dbh(1, i).Value, Pie, Brushes.Black, anchoC, Cory, sf)
            End If
            Cory += Pie.GetHeight(ev.Graphics)
        Next
        Lreports.Close()
        Lreports.Dispose()
        Cory += Pie.GetHeight(ev.Graphics)
        rc = New Rectangle(0, Cory, anchoC, 5)
        ev.Graphics.DrawString(Strings.StrDup(isizes * 2, "="), Pie, Brushes.Black, rc, sf1)
        ' Leaves five line heights of blank paper before the final dash.
        Cory += Pie.GetHeight(ev.Graphics) * 5

        ev.Graphics.DrawString("-", Pie, Brushes.Black, 0, Cory)
        ev.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Prints one raffle coupon through CuponSorteoPRT. The printer is chosen only when ValPrinter
    ''' accepts ImpresoraAsignada; otherwise the document's default printer is used. Returns True
    ''' once Print returns, or False after showing the error.
    ''' </summary>
    Public Function CuponSorteo(ByVal NroFact As String, ByVal ImpresoraAsignada As String, ByVal MontoTotalPropio As Double, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ElSerialprt As String) As Boolean
        ' Clears the shared StringBuilder so no earlier content remains before the coupon fields
        ' are appended.
        VarIstrD.Length = 0
        ' Fields are joined with "|" in this order: invoice number, total, client, id, address,
        ' phone, issue date, printer serial. The Double total is turned to text with the current
        ' culture's default format.
        VarIstrD.Append(NroFact + "|" & MontoTotalPropio & "|" + clinti + "|" + cii + "|" + diri + "|" + tili + "|" + FechaEmite + "|" + ElSerialprt)
        Try

            Dim ImprimirPrt1 As New PrintDocument()
            AddHandler ImprimirPrt1.PrintPage, AddressOf CuponSorteoPRT
            If ValPrinter(ImpresoraAsignada) Then ImprimirPrt1.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada

            ImprimirPrt1.PrintController = New StandardPrintController()
            ImprimirPrt1.Print()

            Return True
        Catch ex As Exception
            MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
            Return False
        End Try
    End Function

End Class
