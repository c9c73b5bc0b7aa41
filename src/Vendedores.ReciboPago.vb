Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This page handler draws the commission payment receipt one page at a time. It draws a
    ''' heading from the company globals and the form fields, then rows of DbClonar starting at
    ''' ItemsImpresos, then the totals. ItemsImpresos carries the next row to print from one page to
    ''' the next. It returns to 0 after the last page or after an error, so the next print starts at
    ''' the first row again. NmainPrint supplies the values, in this order: 0 date, 1 receipt
    ''' number, 2 process time, 3 percentage, 4 subtitle, 5 and 6 range limits, 7 criterion, 8
    ''' filters, 9 to 13 total labels, 14 to 18 total values.
    ''' </summary>
    Private Sub ReciboPagoVendedor(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim Letra As New Font("Arial", 12, FontStyle.Bold)
        Dim Letraitem As New Font("Arial", 8, FontStyle.Bold)
        Dim Linea As Single
        Dim X As Single
        ' Drawing starts 70 units above and left of the margins.
        Linea = (ev.MarginBounds.Top) - 70
        X = ev.MarginBounds.Left - 70
        Dim Alto As Single
        ' Alto is the height of the 12-point bold font. It is used only for the step after the
        ' company name.
        Alto = Letra.GetHeight(ev.Graphics)
        ' Ancho aligns text to the far side, so a string drawn with it ends at the given X instead
        ' of starting there. centrado centers text across its box and sets it on the box's bottom
        ' edge.
        Dim Ancho, AnchoUnico, centrado, Izquierda As New Drawing.StringFormat
        Dim Cajax As Rectangle
        centrado.Alignment = StringAlignment.Center
        Izquierda.Alignment = StringAlignment.Near

        centrado.LineAlignment = StringAlignment.Far
        Ancho.Alignment = StringAlignment.Far

        Try
            ' The logo is optional. When the file under RutaMain and EmpFolder is missing, nothing
            ' is drawn in its place.
            If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
                ' Using disposes the image right after it is drawn, which releases the file that
                ' Image.FromFile keeps open.
                Using Logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                    ' The logo is drawn at 100 by 100, at margin width + 70, level with the
                    ' company name.
                    ev.Graphics.DrawImage(Logo, ev.MarginBounds.Width + 70, Linea, 100, 100)
                End Using
            End If
            ev.Graphics.DrawString(NombreEmpresa.ToString, Letra, Brushes.DarkBlue, X, Linea)
            Linea += Alto
            ev.Graphics.DrawString(IDpais.ToString & " " & RifEmpresa.ToString, Letraitem, Brushes.Black, X, Linea)
            ' The date and address lines switch to a 7-point regular font.
            Letraitem = (New Font("Arial", 7, FontStyle.Regular))
            ' The date and the page number end at margin width + 60 because Ancho right-aligns
            ' them.
            ev.Graphics.DrawString("Fecha " & NmainPrint(0), Letraitem, Brushes.Black, ev.MarginBounds.Width + 60, Linea, Ancho)
            Linea += Letraitem.GetHeight(ev.Graphics) + 3
            ev.Graphics.DrawString(DirEmpresa.ToString, Letraitem, Brushes.Black, X, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 2
            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Teléfonos: " & TelEmpresa.ToString, Letraitem, Brushes.Black, X, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics)
            ev.Graphics.DrawString("Pagina " & Page1, Letraitem, Brushes.Black, ev.MarginBounds.Width + 60, Linea, Ancho)
            Linea += Letra.GetHeight(ev.Graphics) + 30
            ' The title box starts at X and is margin width + 160 wide and 20 high. centrado
            ' centers the title inside it.
            Cajax = New Rectangle(X, Linea, (ev.MarginBounds.Width + 160), 20)

            'ANOTAMOS LA CABECERA
            ev.Graphics.DrawString("Recibo de Pago Comisiones a Vendedor # " & NmainPrint(1), Letra, Brushes.Blue, Cajax, centrado)
            Linea += Letra.GetHeight(ev.Graphics) + 10
            ' This divider runs 100 units down beside the left column of labels, covering its five
            ' rows.
            ev.Graphics.DrawLine(Pens.Gray, X + 155, Linea, X + 155, Linea + 100) 'columna #1 

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ' The label is right-aligned to end at X+150 and the value starts at X+160, with the
            ' divider line at X+155 between them. The second column repeats this at 500, 505 and
            ' 510.
            ev.Graphics.DrawString("Nombre del Vendedor", Letraitem, Brushes.Black, X + 150, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ' The value is drawn with its own new font. Letraitem is set to the same size only so
            ' that the next GetHeight step matches the value's line.
            ev.Graphics.DrawString(Txtvendedor.Text.ToUpper, (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 160, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 5

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString(IDpais.ToString & " de Vendedor", Letraitem, Brushes.Black, X + 150, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(txtrif.Text.ToUpper, (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 160, Linea)
            ' The second divider starts one row lower, at the ID row, and runs 80 units, covering
            ' the four rows of the right column.
            ev.Graphics.DrawLine(Pens.Gray, X + 505, Linea, X + 505, Linea + 80) 'columna #1 

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("ID", Letraitem, Brushes.Black, X + 500, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(LblIdVende.Text.ToUpper, (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 510, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 5

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Area de Ventas", Letraitem, Brushes.Black, X + 150, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(Txtarea.Text.ToUpper, (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 160, Linea)

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString(" Porcentaje Aplicado", Letraitem, Brushes.Black, X + 500, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(NmainPrint(3) & " %", (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 510, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 5

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Hora de Proceso", Letraitem, Brushes.Black, X + 150, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(NmainPrint(2), (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 160, Linea)

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Rango de Fecha", Letraitem, Brushes.Black, X + 500, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(NmainPrint(5) & " - " & NmainPrint(6), (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 510, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 5

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Criterio", Letraitem, Brushes.Black, X + 150, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(NmainPrint(7), (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 160, Linea)

            Letraitem = (New Font("Arial", 8, FontStyle.Regular))
            ev.Graphics.DrawString("Filtros", Letraitem, Brushes.Black, X + 500, Linea, Ancho)
            Letraitem = (New Font("Arial", 10, FontStyle.Bold))
            ev.Graphics.DrawString(NmainPrint(8), (New Font("Arial", 10, FontStyle.Bold)), Brushes.Black, X + 510, Linea)
            Linea += Letraitem.GetHeight(ev.Graphics) + 5
            ' A second line height leaves a blank gap before the subtitle.
            Linea += Letraitem.GetHeight(ev.Graphics)

            Cajax = New Rectangle(X, Linea, (ev.MarginBounds.Width + 160), 20)
            ev.Graphics.DrawString("Informe de Comisiones Pagadas - " & NmainPrint(4), Letra, Brushes.Blue, Cajax, centrado)
            ' Two line heights leave a gap before the table.
            Linea += Letra.GetHeight(ev.Graphics) * 2

            Dim Ncolumnas As Integer
            Ncolumnas = DbClonar.Columns.Count
            ' The columns share the width evenly, and the Double result is rounded to an Integer.
            ' Example: margin width 650 with 8 columns gives 710 / 8 = 88.75, rounded to 89. With
            ' no columns the division gives infinity, the Integer conversion throws, and the Catch
            ' ends the page.
            Dim nCajaWidth As Integer = (ev.MarginBounds.Width + 60) / Ncolumnas
            ' The table starts at the absolute position 20, not at the margin, and X goes back to
            ' 20 after every row.
            X = 20
            Letraitem = (New Font("Arial", 7, FontStyle.Regular))
            ' The loop body runs before the condition is tested, so each page prints at least one
            ' row even when Linea is already near the bottom.
            Do
                ' Column headers are drawn only before the first data row, so continuation pages
                ' carry rows without headers.
                If ItemsImpresos = 0 Then
                    Letraitem = New Font("Arial", 7, FontStyle.Bold)

                    For C As Integer = 0 To Ncolumnas - 1
                        Cajax = New Rectangle(X, Linea, nCajaWidth, Letraitem.GetHeight(ev.Graphics))
                        Dim ENcabezado As String = DbClonar.Columns.Item(C).HeaderText
                        ev.Graphics.DrawString(ENcabezado, Letraitem, Brushes.Black, Cajax, Izquierda)
                        X += nCajaWidth
                    Next
                    Linea += Letraitem.GetHeight(ev.Graphics) + 1
                    X = 20
                    Letraitem = (New Font("Arial", 7, FontStyle.Regular))
                End If

                For C As Integer = 0 To Ncolumnas - 1
                    Cajax = New Rectangle(X, Linea, nCajaWidth, Letraitem.GetHeight(ev.Graphics))
                    ' Rows are read by ItemsImpresos, so the loop condition has to stop before
                    ' that index passes the last row of DbClonar.
                    Dim Texto As String = DbClonar.Item(C, ItemsImpresos).Value
                    ev.Graphics.DrawString(Texto, Letraitem, Brushes.Black, Cajax, Izquierda)
                    X += nCajaWidth
                Next
                X = 20
                Linea += Letraitem.GetHeight(ev.Graphics) + 1
                ' The loop ends when the cursor comes within 20 units of the bottom margin, or
                ' after row MaximoTotal. MaximoTotal is therefore the index of the last row
                ' printed, so rows 0 to MaximoTotal inclusive are printed.
                ItemsImpresos += 1
            Loop While Linea < ev.MarginBounds.Bottom - 20 AndAlso ItemsImpresos <= MaximoTotal

            Letraitem = (New Font("Arial", 7, FontStyle.Regular))
            Linea += Letraitem.GetHeight(ev.Graphics)
            ' Totals and the footer print only once the cursor passes MaximoTotal. The footer is
            ' drawn 20 units below the bottom margin.
            If ItemsImpresos > MaximoTotal Then
                ' The totals share five equal slots. A margin width of 650 gives 710 / 5 = 142
                ' units per slot.
                Dim NColum As Integer = (ev.MarginBounds.Width + 60) / 5
                X = 20
                Letraitem = (New Font("Arial", 8, FontStyle.Regular))
                For cc = 0 To 4
                    ' The labels in NmainPrint 9 to 13 go on one line, and the bold values in 14
                    ' to 18 go on the line below, each under its label.
                    ev.Graphics.DrawString(NmainPrint(cc + 9), Letraitem, Brushes.Black, X, Linea)
                    X += NColum
                Next

                X = 20
                Linea += Letraitem.GetHeight(ev.Graphics)
                Letraitem = (New Font("Arial", 10, FontStyle.Bold))
                For cc = 0 To 4
                    ev.Graphics.DrawString(NmainPrint(cc + 14), Letraitem, Brushes.Black, X, Linea)
                    X += NColum
                Next

                X = 20
                ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión " & NumVersion & " Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visítanos en www.dordabex.com", (New Font("Arial", 6, FontStyle.Regular)), Brushes.Black, X, ev.MarginBounds.Bottom + 20)
                ' The cursor is reset so the next print job starts again at the first row.
                ItemsImpresos = 0
                ev.HasMorePages = False
            Else
                ' HasMorePages True makes the print system call this handler again for a new page.
                ' That page redraws the heading and resumes at ItemsImpresos.
                ev.Graphics.DrawString("Continua en la siguiente página", (New Font("Arial", 6, FontStyle.Regular)), Brushes.Black, X, Linea)
                ev.HasMorePages = True
            End If
        Catch ex As Exception
            ' Resetting here means a failed page does not leave the next print starting in the
            ' middle. HasMorePages keeps its default of False, so printing stops.
            ItemsImpresos = 0
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Imprimir")
        End Try
    End Sub

    Private Sub ExportarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarToolStripMenuItem.Click
        ' With no rows the save dialog is not shown.
        If Db1.Rows.Count = 0 Then Exit Sub
        ' The three filter choices map to the extensions that ExportarReporte checks. PDF gets its
        ' own output, and the other two share the text export.
        Dim Filexport As New SaveFileDialog
        Filexport.Title = "Exportar Listado de Vendedores"
        Filexport.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt| Archivo de Adobe (*.pdf) |*.pdf"
        Try
            If Filexport.ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportarReporte(Filexport.FileName)
            End If
        Catch ex As Exception
            ' Errors from the dialog or from the export are shown to the user and not passed on.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exportar")
        End Try
    End Sub

    ''' <summary>
    ''' The PDF branch is chosen by the last three characters of the name, compared in upper case.
    ''' Any other ending, .csv and .txt included, goes to the tab-delimited export.
    ''' </summary>
    Private Sub ExportarReporte(ByVal nfile As String)
        'EXPORT EN PDF
        If Microsoft.VisualBasic.Right(nfile.ToUpper, 3) = "PDF" Then
            Dim paso As New dPdf
            ' These four arrays run parallel, one entry per exported column 0 to 7. They must stay
            ' the same length.
            Dim ColumnArray() = {0, 1, 2, 3, 4, 5, 6, 7}
            Dim Nwidth() = {20, 20, 150, 80, 100, 100, 100, 100}
            Dim NAlign() As Integer
            Dim NalingHead() As Integer
            NalingHead = {0, 0, 0, 1, 1, 1, 1, 1}
            NAlign = {40, 150, 80, 80, 90, 90, 90, 90}
            ' PDF output reads Db1, while the text and spreadsheet branch reads Db2.
            If paso.PDFListadosFiles(0, nfile, Db1, "Listado de Vendedores", "", 7, 8, ColumnArray, NAlign, NalingHead, Nwidth) Then
                ' Success is reported only when PDFListadosFiles returns True. A False result
                ' shows no message.
                MsgBox("¡Creado Satisfactoriamente!" & vbNewLine & "Ruta:" & nfile, MsgBoxStyle.Information, "Exportado en PDF")
            End If
        Else
            ' The field separator is a tab for both .csv and .txt.
            If ExportarReporteS(Db2, "Listado de Vendedores", nfile, vbCrLf & " - " & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab, False) Then
                ' The success and failure messages follow the Boolean that ExportarReporteS
                ' returns.
                MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
            Else
                MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
            End If

        End If

    End Sub

    ''' <summary>
    ''' This handler is wired to TlNuevo and starts adding a new seller.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles TlNuevo.Click
        ' An enabled save button means an add or edit is already in progress.
        If cmdsalvar.Enabled Then Exit Sub
        ' The fields are unlocked, the second tab (index 1) is shown, and the fields are cleared.
        BloquearF(False)
        TabControl1.SelectTab(1)
        LimpiarCtrl()
        ' Isnuevo 0 marks an insert and 1 marks an update.
        Isnuevo = 0
        cmdsalvar.Enabled = True
        cmdcancel.Enabled = True
        Txtvendedor.Focus()
        ' New, edit, delete and calculate stay disabled while the add is in progress. Both save
        ' and cancel re-enable only TlNuevo afterwards.
        TlNuevo.Enabled = False
        TlEdit.Enabled = False
        TlKill.Enabled = False
        Tlcalcular.Enabled = False
    End Sub

    Private Sub TlEdit_Click(sender As Object, e As EventArgs) Handles TlEdit.Click
        If cmdsalvar.Enabled Then Exit Sub
        ' Val yields 0 for empty or non-numeric text, so editing needs a loaded representative id.
        If Val(LblIdVende.Text) = 0 Then Exit Sub
        BloquearF(False)
        Txtvendedor.Focus()
        TabControl1.SelectTab(1)
        ' With Isnuevo 1, saving runs the UPDATE keyed on LblIdVende.
        Isnuevo = 1
        cmdsalvar.Enabled = True
        cmdcancel.Enabled = True
    End Sub

    Private Sub cmbmoving_GotFocus(sender As Object, e As EventArgs) Handles Cmbmoving.GotFocus
    End Sub

    Private Sub cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cmbmoving.KeyPress
        Select Case e.KeyChar
            ' Enter passes through unchanged.
            Case Is = Chr(Keys.Return)
                Exit Sub
            Case Else
        End Select
        ' Any other key is swallowed, so the period can only change by picking from the list.
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmbmoving.SelectedIndexChanged
        ' Both pickers are locked first. Only EL DIA and MES unlock Date1, and POR RANGO unlocks
        ' both.
        Date1.Enabled = False
        Date2.Enabled = False
        ' An empty selection is treated as today's period.
        If Cmbmoving.Text = "" Or Cmbmoving.Text = "HOY" Then
            Cmbmoving.Text = "HOY"
            ' Today's date is taken from the text of Main.LblFecaja, not from the system clock.
            Date1.Text = Main.LblFecaja.Text
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "AYER" Then
            ' Assigning Date1.Text or Date2.Text raises ValueChanged, which runs Seleccionar.
            ' Seleccionar therefore runs several times before the final call below.
            Date1.Value = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text))
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "EL DIA" Then
            ' EL DIA keeps the current Date1 and lets the user choose the day.
            Date2.Text = Date1.Text
            Date1.Enabled = True
            Date1.Focus()
        ElseIf Cmbmoving.Text = "MES ACTUAL" Then
            ' MES ACTUAL sets Date1 to today, and RangoConsulta later widens it to the whole
            ' month.
            Date1.Text = Main.LblFecaja.Text
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "MES ANTERIOR" Then
            ' DateAdd adjusts the day to fit the target month, so the 31st becomes the last day of
            ' a shorter previous month.
            Date1.Value = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text))
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "MES" Then
            Date2.Text = Date1.Text
            Date1.Enabled = True
            Date1.Focus()
        ElseIf Cmbmoving.Text = "AÑO ACTUAL" Then
            Date1.Text = Main.LblFecaja.Text
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "AÑO ANTERIOR" Then
            ' One year back. RangoConsulta then widens the date to January 1 through December 31
            ' of that year.
            Date1.Value = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text))
            Date2.Text = Date1.Text
        ElseIf Cmbmoving.Text = "POR RANGO" Then
            Date1.Enabled = True
            Date2.Enabled = True
            Date1.Focus()
        End If

        ' This final call builds the label from the dates as they end up after every branch.
        Seleccionar()
    End Sub

    Private Sub InicioInforme()
        ' These item texts must match exactly the strings tested in
        ' cmbmoving_SelectedIndexChanged, Seleccionar and RangoConsulta.
        Cmbmoving.Items.Clear()
        Cmbmoving.Items.Add("HOY")
        Cmbmoving.Items.Add("AYER")
        Cmbmoving.Items.Add("EL DIA")
        Cmbmoving.Items.Add("MES ACTUAL")
        Cmbmoving.Items.Add("MES ANTERIOR")
        Cmbmoving.Items.Add("MES")
        Cmbmoving.Items.Add("AÑO ACTUAL")
        Cmbmoving.Items.Add("AÑO ANTERIOR")
        Cmbmoving.Items.Add("POR RANGO")
        Cmbmoving.Text = "HOY"
        ' Seleccionar is called directly to build the label for the initial HOY period.
        Seleccionar()
    End Sub

    Private Sub Seleccionar(Optional ByVal chispa As Boolean = 0)
        ' The label is built from Date1 as it was on entry. Month and year presets use only its
        ' month and year.
        Dim Nwhere As Date = Date1.Value
        ' False, the default, prefixes the label with "Consulta ".
        If chispa = 0 Then LblOpcione.Tag = "Consulta " Else LblOpcione.Tag = ""
        ' HOY and AYER build the same label form, with the day from Date1.
        If Cmbmoving.Text = "HOY" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "De " & Cmbmoving.Text & " (" & Date1.Value & ")"
        ElseIf Cmbmoving.Text = "AYER" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "De " & Cmbmoving.Text & " (" & Date1.Value & ")"
        ElseIf Cmbmoving.Text = "EL DIA" Then
            ' "D" followed by "EL DIA" reads "DEL DIA" on the label.
            LblOpcione.Text = LblOpcione.Tag & " " & "D" & Cmbmoving.Text & " (" & Date1.Value & ")"
            ' Setting Date2 raises Date2_ValueChanged, which calls this method again. That nested
            ' call finds Date2 already equal to Date1, so the value does not change and the
            ' recursion stops.
            Date2.Value = Date1.Value

        ElseIf Cmbmoving.Text = "MES ACTUAL" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "Del Mes " & ModMain.Dev_Mes(Val(Nwhere.Month)) & " - " & Nwhere.Year
        ElseIf Cmbmoving.Text = "MES ANTERIOR" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "Del Mes " & ModMain.Dev_Mes(Val(Nwhere.Month)) & " - " & Nwhere.Year
        ElseIf Cmbmoving.Text = "MES" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "Del Mes " & ModMain.Dev_Mes(Val(Nwhere.Month)) & " - " & Nwhere.Year
            ' MES also sets Date2 equal to Date1, and the nested call from Date2_ValueChanged
            ' stops the same way as for EL DIA.
            Date2.Value = Date1.Value

        ElseIf Cmbmoving.Text = "AÑO ACTUAL" Then
            ' The year presets show only the year of Date1 as it was on entry.
            LblOpcione.Text = LblOpcione.Tag & " " & "Del Año " & Nwhere.Year
        ElseIf Cmbmoving.Text = "AÑO ANTERIOR" Then
            LblOpcione.Text = LblOpcione.Tag & " " & "Del Año " & Nwhere.Year
        ElseIf Cmbmoving.Text = "POR RANGO" Then
            ' Keeping the first 10 characters drops the time part when the short date form is 10
            ' characters long.
            LblOpcione.Text = LblOpcione.Tag & " Por Rango Desde (" & Date1.Value & ") Hasta (" & Microsoft.VisualBasic.Left(Date2.Value, 10) & ")"
        End If

        ' Every period change clears the current report, so results always match the shown period.
        ClearReport()
    End Sub

    Private Sub date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Date1.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Return)
                ' Enter moves to the end date only in range mode.
                If Date2.Enabled Then Date2.Focus()
        End Select
    End Sub

    Private Sub date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Date2.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Return)

        End Select
    End Sub

    ''' <summary>
    ''' Any change to Date2, whether made by the user or by code, rebuilds the label and clears the
    ''' report.
    ''' </summary>
    Private Sub Date2_ValueChanged(sender As Object, e As EventArgs) Handles Date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub Date1_ValueChanged(sender As Object, e As EventArgs) Handles Date1.ValueChanged
        Seleccionar()
    End Sub


    Public Sub LoimprimoAqui(Npreview As Boolean)

        ' With no rows, nothing is printed or previewed.
        If Db2.Rows.Count = 0 Then Exit Sub
        ' Every column of the query at an even width, the totals under the title.
        Dim n As Integer = Db2.ColumnCount
        ' Four parallel arrays, one entry per column, in the layout that Imprimirtodos passes by
        ' hand.
        Dim cols(n - 1), anchos(n - 1), pasos(n - 1), alinea(n - 1) As Integer
        For c As Integer = 0 To n - 1
            cols(c) = c
            ' Integer division shares 900 units among the columns. 10 columns get 90 each, and 7
            ' columns get 128 each, with 4 units left over.
            anchos(c) = 900 \ n
            ' The first entry is 0 and each later one is the previous column's width. Because the
            ' widths are equal, every entry after the first has the same value.
            pasos(c) = If(c = 0, 0, anchos(c - 1))
            ' 1 marks the amount columns that PrepararColumnasDb2 right-aligned, and 0 marks all
            ' the others.
            alinea(c) = If(Db2.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight, 1, 0)
        Next
        ' The three label and value pairs are joined with three spaces between pairs.
        Dim totales As String = lb1.Text & " " & Ltot1.Text & "   " & lb2.Text & " " & Ltot2.Text & "   " & lb3.Text & " " & Ltot3.Text
        Dim prnX As New OpcionPrint
        ' The subtitle joins the seller, origin and filter with " - ", then puts "|" before the
        ' totals. Nothing is passed for the header texts.
        prnX.MadeReportPrinted(Npreview, Db2, Db2.Rows.Count - 1, LblOpcione.Text, LblNombreVende.Text & " - " & LblorigenAnsw.Text & " - " & LblFilstroAnsw.Text & "|" & totales,
                               7, 8, False, cols, anchos, pasos, alinea, Nothing, anchos, 0, True)
    End Sub


End Class
