' Prints product labels several to a row on thermal layouts, and prepares the label designer form.
' TermMultiple is a PrintPage handler. Each call fills one row of up to maxItems label columns
' from the grid Db1, and prints each grid row as many times as its copy count. It keeps its place
' between calls in the shared fields linea, PorActual, ItemsImpresos and ItemsActuales until
' maximoTotal labels are out. Load fills the layout, barcode and line-content choices, lists saved
' .prc templates and restores the reserve file; the KeyPress handlers keep those combo boxes
' pick-only.
Imports System.Drawing.Printing
Imports Clinicas.ModMain
Imports System.IO
Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label is a column colunmMitad wide whose left edge is IXX, while IXX2 is the running
    ''' top for the next item drawn in it and grows by each font height or barcode height. The outer
    ''' loop stops when the row is full or the overall total is reached, and the HasMorePages value
    ''' set at the end decides whether the printer calls again.
    ''' </summary>
    Private Sub TermMultiple(ByVal sender As Object, ByVal ev As PrintPageEventArgs)

        Dim IXX As Integer = 0
        Dim IXX2 As Integer = 0


        Dim derecha As New StringFormat
        ' Every text item is centred in its column through centro; NoClip lets glyphs that spill
        ' past a rectangle's height still be drawn.
        Dim centro As New StringFormat(StringFormatFlags.NoClip)
        Dim izquierda As New StringFormat(StringFormatFlags.NoClip)
        ' The font is swapped before each text item, disposing the previous one each time, and the
        ' last one is disposed after the loop.
        Dim xFont As New Font("Arial", 8, FontStyle.Regular)


        derecha.Alignment = StringAlignment.Far
        centro.Alignment = StringAlignment.Center
        izquierda.Alignment = StringAlignment.Near


        ' The first column starts 15 units from the left edge of the page.
        IXX = 15 'DefMargenIzquierdo       Izquerda

        Dim precio2 As String
        Dim muestraPrecio As String
        Dim tipoiva As String

        Dim monedax As String


        ' monedax is the prefix of the with-tax total shown in precio2.
        monedax = txtprex.Text & " " & lblhidemoneda.Text

        Dim colunmMitad As Integer
        Dim WidthMargen As Integer = 0
        ' The printable width is split evenly among the columns, and WidthMargen trims 3 percent
        ' of a column off each text rectangle: with Vwidth 300 and 3 items, columns are 100 wide
        ' and text boxes 97.
        colunmMitad = CInt(Vwidth / maxItems)

        WidthMargen = CInt((colunmMitad / 100) * 3)


        Dim P_impuesto As Double
        Dim Mimporte As Double, M_iva As Double, m_totalMasIva As Double
        Dim xEstilo As FontStyle
        Dim old_value As Short
        ' Continues while the current row has a free column and the overall label count is short
        ' of maximoTotal.
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(Db1(3, linea).Value) < 1 : linea += 1 : Loop

            ' The rate comes from matching the row's tax name in column 6 against the three rated
            ' tax names; the exempt name or any unknown name gives a rate of 0.
            If Db1(6, linea).Value = DevTaxNameSTR(1) Then
                P_impuesto = Iva1
            ElseIf Db1(6, linea).Value = DevTaxNameSTR(2) Then
                P_impuesto = Iva2
            ElseIf Db1(6, linea).Value = DevTaxNameSTR(3) Then
                P_impuesto = Iva3
            Else
                P_impuesto = 0
            End If
            ' Stays empty unless the other-currency option applies, so nothing extra is appended
            ' to the price.
            Dim differmoneyA As String = "" ' 1-20-2016

            ' With tax shown, muestraPrecio carries base plus tax detail and precio2 carries the
            ' with-tax total; otherwise only the base is shown and precio2 stays empty, which
            ' later suppresses the second price row.
            If chkiva.CheckState = CheckState.Checked Then
                'parte precio de acuerdo al iva
                If Db1(6, linea).Value = DevTaxNameSTR(0) Then
                    ' An exempt product prints its stored price untouched, with zero tax and the
                    ' total equal to the base.
                    tipoiva = "PRODUCTO (E) " : Mimporte = CDbl(Db1(2, linea).Value) : M_iva = 0 : m_totalMasIva = Mimporte
                    muestraPrecio = txtprex.Text & " " & tipoiva
                Else
                    If yesIva Then
                        ' When stored prices already include tax, the base is recovered by
                        ' dividing by 1 plus the rate over 100, with either decimal separator. A
                        ' price of 116 at 16 splits into a base of 100 and tax of 16, and a rate of
                        ' 12.5 gives a divisor of 1.125.
                        Mimporte = My_Formati(CDbl(Db1(2, linea).Value) / (1 + CDbl(Format(P_impuesto, "00.00")) / 100), decTot _
                                          , 0)
                        M_iva = My_Formati(Mimporte * CDbl(Format(P_impuesto, "00.00")) / 100, decTot, 0)
                        m_totalMasIva = My_Formati(CDbl(Db1(2, linea).Value), decTot, 0)
                    Else
                        ' Prices stored without tax get tax added on top: a base of 100 at 16
                        ' gives tax 16 and a total of 116. The rate goes through Format "00.00"
                        ' first, so it is cut to two decimals.
                        Mimporte = My_Formati(CDbl(Db1(2, linea).Value), decTot, 0)
                        M_iva = My_Formati(Mimporte * CDbl(Format(P_impuesto, "00.00")) / 100, decTot, 0)
                        m_totalMasIva = My_Formati(Mimporte + M_iva, decTot, 0)
                    End If
                    ' tipoiva names the tax, its rate and the tax amount, for example " IVA 16%
                    ' Bs16" when IVApais is IVA and the currency label is Bs.
                    tipoiva = " " & IVApais.ToString & " " & CStr(P_impuesto) & "% " & lblhidemoneda.Text & CStr(M_iva)
                    muestraPrecio = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(Mimporte, decTot, 1) & " " & tipoiva
                End If
                'end parte por iva

                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' The converted amount is added only while the currency label still shows the
                    ' main currency; it converts the with-tax total at Monex1's internal exchange
                    ' rate.
                    If lblmoneda.Text = Mone.ToString Then differmoneyA = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(m_totalMasIva, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
                precio2 = monedax & " " & Format(m_totalMasIva, "#,##0.00") & differmoneyA
            Else
                Mimporte = My_Formati(CDbl(Db1(2, linea).Value), decTot, 0)
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    ' Without tax shown, the base price is what gets converted into the other
                    ' currency.
                    If lblmoneda.Text = Mone.ToString Then differmoneyA = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(Mimporte, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
                muestraPrecio = txtprex.Text & " " & lblhidemoneda.Text & " " & My_Formati(Mimporte, decTot, 1) & differmoneyA
                tipoiva = ""
                precio2 = ""
            End If

            ' The company name and tax id go on top of the label in their own font size, and IXX2
            ' moves down by one line of that font.
            If chkdatos.CheckState = CheckState.Checked Then
                xFont.Dispose() : xFont = New Font("Arial", CInt(Val(NuDatosEmpresa.Value)), FontStyle.Regular)
                Dim rect4 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics))) : ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, xFont, Brushes.Black, rect4, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
            End If
            Dim Is_widthImage As Integer

            ' Barcode size follows the column: a 100-wide column gives Is_widthImage 10 and a
            ' barcode 80 wide. The value is then halved to 5, which becomes the left inset, and
            ' the height is half of Vheigh.
            Is_widthImage = CInt(colunmMitad / 10)
            sizecodeW = CShort(Is_widthImage * 8)
            sizecodeH = CShort(Vheigh / 2)
            Is_widthImage = CInt(Is_widthImage / 2)

            ' Each barcode branch moves IXX2 down by sizecodeH so the text lines start below the
            ' image.
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Using bcImg As Image = ax.ReturnCodeBarCode39(CStr(Db1(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, CInt(IXX + Is_widthImage), IXX2, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    IXX2 = IXX2 + sizecodeH
                ElseIf ComboBox1.Text = "Ean13" Then

                    ' A value that is not numeric or has fewer than 13 characters is printed as
                    ' Code128 instead of EAN-13.
                    If Not IsNumeric(Db1(0, linea).Value) Or CStr(Db1(0, linea).Value).Length < 13 Then
                        Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1(0, linea).Value), False)
                            ev.Graphics.DrawImage(bcImg, CInt(IXX + Is_widthImage), IXX2, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        IXX2 = IXX2 + sizecodeH
                    Else
                        Using bcImg As Image = ax.ReturnCodeBarEan13(CStr(Db1(0, linea).Value))
                            ev.Graphics.DrawImage(bcImg, CInt(IXX + Is_widthImage), IXX2, CInt(sizecodeW), CInt(sizecodeH))
                        End Using
                        IXX2 = IXX2 + sizecodeH
                    End If
                ElseIf ComboBox1.Text = "Qr" Then
                    Using bcImg As Image = ax.ReturnCodeBarQR(CStr(Db1(0, linea).Value))
                        ' QR codes are drawn square, using the barcode height for both sides.
                        ev.Graphics.DrawImage(bcImg, CInt(IXX + Is_widthImage), IXX2, CInt(sizecodeH), CInt(sizecodeH))
                    End Using
                    IXX2 = IXX2 + sizecodeH
                Else
                    ' Any other choice is reset to Code128 on the combo box itself and printed
                    ' that way.
                    ComboBox1.Text = "Code128"
                    Using bcImg As Image = ax.ReturnCodeBarCode128(CStr(Db1(0, linea).Value), False)
                        ev.Graphics.DrawImage(bcImg, CInt(IXX + Is_widthImage), IXX2, CInt(sizecodeW), CInt(sizecodeH))
                    End Using
                    IXX2 = IXX2 + sizecodeH
                End If
            End If

            ' One builder is reused for every text item on the label; setting Length to 0 clears
            ' the previous text.
            Dim stb As New System.Text.StringBuilder

            ' The first line shows code (bold), description or reference (each cut to 30
            ' characters), or price (bold), as picked in txtli1. Picking price also records
            ' old_value 1 so the with-tax row follows this line.
            If chkl1.CheckState = CheckState.Checked Then
                ' pecioTex2 starts empty in each block, so a stale old_value from an earlier label
                ' cannot draw a price row here.
                Dim precioTex As String = "" : Dim pecioTex2 As String = ""
                If txtli1.Text = "Codigo" Then
                    stb.Length = 0 : stb.Append(Db1(0, linea).Value)
                    xEstilo = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    stb.Length = 0 : stb.Append(Strings.Left(CStr(Db1(1, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    stb.Length = 0 : stb.Append("Ref: " & Strings.Left(CStr(Db1(4, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    stb.Length = 0 : stb.Append(muestraPrecio) : xEstilo = FontStyle.Bold
                    precioTex = tipoiva : pecioTex2 = precio2 : old_value = 1
                End If
                ' The line's font size comes from NuLinea1, and its style depends on the chosen
                ' content.
                xFont.Dispose() : xFont = New Font("Arial", CSng(NuLinea1.Value), xEstilo)

                Dim rect4 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics)))

                ev.Graphics.DrawString(stb.ToString, xFont, Brushes.Black, rect4, centro)
                IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))

                ' The with-tax total goes on a second row in the same font, directly under the
                ' price line, and only when there is text to print.
                If old_value = 1 Then
                    If pecioTex2.Length > 0 Then
                        Dim rect7 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics))) : ev.Graphics.DrawString(pecioTex2, xFont, Brushes.Black, rect7, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
                    End If
                End If

            End If

            ' The second line follows the same rules as the first, sized from nu2 and tagged with
            ' old_value 2 when it shows the price.
            If chkl2.CheckState = CheckState.Checked Then

                Dim precioTex As String = "" : Dim pecioTex2 As String = ""
                If txtli2.Text = "Codigo" Then
                    stb.Length = 0 : stb.Append(Db1(0, linea).Value) : xEstilo = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    stb.Length = 0 : stb.Append(Strings.Left(CStr(Db1(1, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    stb.Length = 0 : stb.Append("Ref: " & Strings.Left(CStr(Db1(4, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    stb.Length = 0 : stb.Append(muestraPrecio) : xEstilo = FontStyle.Bold
                    precioTex = tipoiva : pecioTex2 = precio2 : old_value = 2
                End If
                xFont.Dispose() : xFont = New Font("Arial", CSng(nu2.Value), xEstilo)

                Dim rect778 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(stb.ToString, xFont, Brushes.Black, rect778, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
                If old_value = 2 Then
                    If pecioTex2.Length > 0 Then
                        Dim rect7 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics))) : ev.Graphics.DrawString(pecioTex2, xFont, Brushes.Black, rect7, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
                    End If
                End If

            End If

            ' The third line follows the same rules, sized from nu3 and tagged with old_value 3.
            If chkl3.CheckState = CheckState.Checked Then
                Dim precioTex As String = "" : Dim pecioTex2 As String = ""
                If txtli3.Text = "Codigo" Then
                    stb.Length = 0 : stb.Append(Db1(0, linea).Value) : xEstilo = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    stb.Length = 0 : stb.Append(Strings.Left(CStr(Db1(1, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    stb.Length = 0 : stb.Append("Ref: " & Strings.Left(CStr(Db1(4, linea).Value), 30))
                    xEstilo = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    stb.Length = 0 : stb.Append(muestraPrecio) : xEstilo = FontStyle.Bold
                    precioTex = tipoiva : pecioTex2 = precio2 : old_value = 3
                End If
                xFont.Dispose() : xFont = New Font("Arial", CSng(nu3.Value), xEstilo)

                Dim rect778 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics))) : ev.Graphics.DrawString(stb.ToString, xFont, Brushes.Black, rect778, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))

                If old_value = 3 Then
                    If pecioTex2.Length > 0 Then
                        Dim rect7 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics))) : ev.Graphics.DrawString(pecioTex2, xFont, Brushes.Black, rect7, centro) : IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
                    End If
                End If

            End If

            If chkfecha.CheckState = CheckState.Checked Then
                ' The date uses the first 10 characters of column 5. When that cell is empty it
                ' falls back to the date shown on the main form, then formats it through
                ' GetLaFechaAqui.
                xFont.Dispose() : xFont = New Font("Arial", CInt(Val(NuFecha.Value)), FontStyle.Regular)
                Dim xoutfecha As String = ""
                If CStr(Db1(5, linea).Value) <> "" Then
                    xoutfecha = Strings.Left(CStr(Db1(5, linea).Value), 10)
                Else
                    xoutfecha = Main.LblFecaja.Text
                End If
                stb.Length = 0 : stb.Append(GetLaFechaAqui(xoutfecha))

                Dim rect5 As New Rectangle(IXX, IXX2, CInt(colunmMitad - WidthMargen), CInt(xFont.GetHeight(ev.Graphics)))
                ev.Graphics.DrawString(stb.ToString, xFont, Brushes.Black, rect5, centro)
                IXX2 = CInt(IXX2 + xFont.GetHeight(ev.Graphics))
            End If


            ' PorActual counts copies already printed of the current row. With 3 copies it goes 0
            ' then 1, and at 2 (which is 3 - 1) the grid moves to the next row and the count
            ' restarts.
            If PorActual >= (Val(Db1(3, linea).Value) - 1) Then
                linea += 1 : PorActual = 0
            Else
                PorActual += 1
            End If

            If ItemsActuales < maxItems Then
                ' The next label starts one column width plus a 15-unit gap to the right, back at
                ' the top.
                IXX = CInt(IXX + (colunmMitad + 15)) : IXX2 = 0
            End If

            ItemsImpresos += 1
            ItemsActuales += 1

        Loop
        ' Once the total is reached, the counters clear and printing stops. Otherwise only the
        ' column count resets and another page is requested, and linea, PorActual and
        ' ItemsImpresos carry on into the next call.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0 : ItemsActuales = 0 : IXX2 = 4 : IXX = 15 : ev.HasMorePages = False
        Else
            ItemsActuales = 0 : IXX2 = 4 : IXX = 15 : ev.HasMorePages = True
        End If
        xFont.Dispose()
    End Sub

    Private Sub etiquet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form runs Local_Cierra.
        Call Local_Cierra()
    End Sub
    Private Sub etiquet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both currency labels start on the main currency; TermMultiple adds other-currency prices
        ' only while lblmoneda still equals Mone.
        lblmoneda.Text = Mone.ToString : lblhidemoneda.Text = Mone.ToString

        tlmonea.Text = Mone.ToString : tlmoneb.Text = Monex1.ToString : tlmonec.Text = Monex2.ToString
        ' A secondary currency button is hidden when that currency has no name or an exchange rate
        ' of 0.
        If Monex1.ToString = "" Or DevMonedaValorcambioInternaDBL(Monex1.ToString) = 0 Then tlmoneb.Visible = False
        If Monex2.ToString = "" Or DevMonedaValorcambioInternaDBL(Monex2.ToString) = 0 Then tlmonec.Visible = False
        Dev_Tax_ListAdd(cmbiva)
        ' Taxpayers start on the first rated tax name, and everyone else starts on the exempt
        ' name.
        If ModMain.IsContribuyente Then
            cmbiva.Text = DevTaxNameSTR(1)
        Else
            cmbiva.Text = DevTaxNameSTR(0)
        End If
        ' cmbcombo_SelectedIndexChanged and AplicaRConf rely on these layout texts exactly as
        ' written.
        cmbcombo.Items.Clear() : cmbcombo.Items.Add("Carta I 30 Etiq. Hoja (5 x 2.5 cm)") : cmbcombo.Items.Add("Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)")
        cmbcombo.Items.Add("Carta III 18 Etiq. Hoja (6,7 x 4.2 cm)") : cmbcombo.Items.Add("Carta IV 4 Etiq. Hoja (10,6 x 13 Cm)")
        cmbcombo.Items.Add("Carta V 2 Etiq. Hoja (21 x 13 Cm)")
        cmbcombo.Items.Add("Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (5,5 cm x 3 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (5,5 cm x 1,5 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (3,18 cm x 2,54 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (2,5 cm x 1,5 cm)")
        cmbcombo.Items.Add("Termica Personalizada") : cmbcombo.Items.Add("Termica Personalizada Doble (2 x Linea)")
        cmbcombo.Items.Add("Termica Personalizada Triple (3 x Linea)")
        cmbcombo.Items.Add("Ticket por Rollo (57 mm)") : cmbcombo.Items.Add("Ticket por Rollo (80 mm)")
        cmbcombo.Items.Add("Ticket por Rollo (57 mm) Multi Precio") : cmbcombo.Items.Add("Ticket por Rollo (80 mm) Multi Precio")

        ' TermMultiple compares the barcode choice against these exact names.
        ComboBox1.Items.Clear() : ComboBox1.Items.Add("Code128") : ComboBox1.Items.Add("Code39") : ComboBox1.Items.Add("Ean13") : ComboBox1.Items.Add("Qr")
        cmbpre.Items.Clear() : cmbpre.Items.Add("Personalizada") : cmbpre.Items.Add("Estilo 1") : cmbpre.Items.Add("Estilo 2")
        ' TermMultiple matches the line contents against these strings, accent included, so
        ' renaming one here leaves that line with no content.
        txtli1.Items.Add("Codigo") : txtli1.Items.Add("Descripción") : txtli1.Items.Add("Referencia") : txtli1.Items.Add("Precio")
        txtli2.Items.Add("Codigo") : txtli2.Items.Add("Descripción") : txtli2.Items.Add("Referencia") : txtli2.Items.Add("Precio")
        txtli3.Items.Add("Codigo") : txtli3.Items.Add("Descripción") : txtli3.Items.Add("Referencia") : txtli3.Items.Add("Precio")
        cmbImagenfondo.Items.Clear()
        cmbImagenfondo.Items.Add("Ninguna") : cmbImagenfondo.Items.Add("Seleccionar") : cmbImagenfondo.Items.Add("Imagen actual")
        cmbImagenfondo.Text = "Ninguna" : lblimagenruta.Text = ""
        Label2.Text = "Precio " & lblhidemoneda.Text
        chkiva.Text = "Incluir Impuesto (" & IVApais.ToString & ")" : lbldress.Text = ""
        Local_inicia()
        Label34.Text = IVApais.ToString
        ' Saved templates live in the company's Servicios\cde folder, and the list shows their
        ' file names.
        MostrarFiles(RutaMain.ToString & EmpFolder & "Servicios\cde\")
        AplicaRConf(lblplantilla.Text)
        ' The last working set is reloaded from the local reserve file every time the form opens;
        ' before the first close there is none, and nothing to report.
        If My.Computer.FileSystem.FileExists(RutaLocal.ToString & "Reserva.prc") Then EtiquetasOpen(RutaLocal.ToString & "Reserva.prc")
        lblreserva.Text = "Reserva.prc"
        Me.Location = New Point(4, 7)
    End Sub

    ''' <summary>
    ''' MostrarFiles rebuilds list1 from the .prc files directly in the folder, creating the folder
    ''' first when it is missing. Any error is swallowed, which leaves the list empty or partly
    ''' filled.
    ''' </summary>
    Public Sub MostrarFiles(ByVal dataChet As String)
        list1.Items.Clear()
        Try
            If (Not My.Computer.FileSystem.DirectoryExists(dataChet)) Then My.Computer.FileSystem.CreateDirectory(dataChet)
            For Each ArchivosAhora As String In My.Computer.FileSystem.GetFiles((dataChet), FileIO.SearchOption.SearchTopLevelOnly, "*.prc")
                Dim ahora_F As New System.IO.FileInfo(ArchivosAhora)
                list1.Items.Add(ahora_F.Name)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Txtli1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli1.GotFocus
    End Sub
    ''' <summary>
    ''' Every key except Enter is discarded by setting KeyChar to 0, so the box can only be changed
    ''' by picking from its list; the handlers below do the same for the other combo boxes.
    ''' </summary>
    Private Sub Txtli1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli1.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub Txtli2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli2.GotFocus
    End Sub
    Private Sub Txtli2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli2.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub Txtli3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli3.GotFocus
    End Sub
    Private Sub Txtli3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli3.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub cmbpre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbpre.GotFocus
    End Sub
    Private Sub cmbpre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbpre.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub comboBOX1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.GotFocus
    End Sub
    Private Sub combobox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub cmbcombo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcombo.GotFocus
    End Sub
    Private Sub cmbcombo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbcombo.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return) : Exit Sub
            Case Else
        End Select
        e.KeyChar = ChrW(0)
    End Sub
    Private Sub cmbcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbcombo.SelectedIndexChanged
        ' Changes only take effect while the box has focus, so when the selected item is set from
        ' code without focus, the settings are not applied again.
        If cmbcombo.Focused = True Then
            If cmbcombo.Text = "" Then Exit Sub
            AplicaRConf(cmbcombo.Text)
            Label13.Text = ComboBox1.Text
            ' Width and height can be typed only for the three custom thermal layouts; every
            ' preset keeps its own size.
            If cmbcombo.Text = "Termica Personalizada" Or cmbcombo.Text = "Termica Personalizada Doble (2 x Linea)" Or cmbcombo.Text = "Termica Personalizada Triple (3 x Linea)" Then
                txtw.Enabled = True : txth.Enabled = True
            Else
                txtw.Enabled = False : txth.Enabled = False
            End If
            ' Adjustetiquet runs after AplicaRConf and the field enabling, so it works with the
            ' new layout's settings.
            Adjustetiquet()
        End If
    End Sub

End Class
