' Prints a categorized receivables report from the DbTemp grid, one page per PrintPage call, and
' manages the report criteria on the Cuenta form. Rows are printed in order, and the marker in
' column 0 of each row picks its layout. The ItemsImpresos and Page1 fields carry the row cursor
' and page number from one PrintPage call to the next. Currency buttons, filter menus and the
' period combo set caption labels, the selected id in nidProveeOrCustomer and the
' ContenidofueCambiado flag, and some of them rerun the search. Date1 and Date2 are derived from
' the working date in Main.LblFecaja, and Seleccionar rebuilds the LblOpcione caption whenever
' they change.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Linq


Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form

#Region "IMPRESION REPORTE VALORES NETOS"

#Region "IMPRESION PARA REPORTE CXC "


    ''' <summary>
    ''' Draws rows from DbTemp starting at row ItemsImpresos until the page is within 20 units of
    ''' the bottom margin or ItemsImpresos passes Maximototal. Because the test is "greater than",
    ''' Maximototal works as the index of the last row. Only the final page resets ItemsImpresos and
    ''' Page1, so a print run expects both to be at their start values.
    ''' </summary>
    Private Sub Print_RepCxCClienteCategorizado(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim Font1 As New Font("Arial", 12, FontStyle.Bold)

        Dim Font4 As New Font("Arial", 8, FontStyle.Bold)
        ' Starts 70 units above the top margin. TituloReportes draws the heading block and returns
        ' the Y position just below it.
        Dim PosY As Single = ev.MarginBounds.Top - 70
        Dim PosX As Single = 20

        ' st right-aligns text so that it ends at PosX (amount columns), sr centres it in a
        ' rectangle (titles), and sl left-aligns it in a fixed-width box. NoClip lets text drawn
        ' in a rectangle extend past its bounds.
        Dim st As New StringFormat
        Dim sr As New StringFormat(StringFormatFlags.NoClip)
        Dim sl As New StringFormat(StringFormatFlags.NoClip)
        sr.Alignment = StringAlignment.Center
        sl.Alignment = StringAlignment.Near
        st.Alignment = StringAlignment.Far
        Dim x As New Facturacion

        ' Page1 is passed in so the shared heading can show the current page number.
        PosY = x.TituloReportes(ev, PosY, PosX, 0, 0, 0, Page1, 1) + 10
        ' The title rectangle spans from x=20 to MarginBounds.Width+160, and the centred strings
        ' use the same span.
        Dim rec As New Rectangle(PosX, PosY, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Reporte Categorizado en " & Lblmoneda.Text, Font1, Brushes.Blue, rec, sr)
        PosY += Font1.GetHeight(ev.Graphics) + 10
        rec = New Rectangle(PosX, PosY, ev.MarginBounds.Width + 160, 20)

        ev.Graphics.DrawString(LblOpcione.Text, Font1, Brushes.Blue, rec, sr)
        PosY += Font1.GetHeight(ev.Graphics) + 10
        Font4 = New Font("Arial", 8, FontStyle.Bold)
        ' Header x positions are 20, 100 (20+80), 350 (+250), 410 (+60), 510 (+100) and 790
        ' (+280). Column 5 has no header. Column 6 is right-aligned, so it ends at 790. Detail
        ' rows use the same offsets.
        ev.Graphics.DrawString(DbTemp.Columns(0).HeaderText, Font4, Brushes.Black, PosX, PosY)
        PosX += 80
        ev.Graphics.DrawString(DbTemp.Columns(1).HeaderText, Font4, Brushes.Black, PosX, PosY)
        PosX += 250

        ev.Graphics.DrawString(DbTemp.Columns(2).HeaderText, Font4, Brushes.Black, PosX, PosY)
        PosX += 60
        ev.Graphics.DrawString(DbTemp.Columns(3).HeaderText, Font4, Brushes.Black, PosX, PosY)
        PosX += 100
        ev.Graphics.DrawString(DbTemp.Columns(4).HeaderText, Font4, Brushes.Black, PosX, PosY)
        PosX += 280

        ev.Graphics.DrawString(DbTemp.Columns(6).HeaderText, Font4, Brushes.Black, PosX, PosY, st)
        PosY += Font1.GetHeight(ev.Graphics) + 1

        ' Each pass prints one DbTemp row. Do...Loop Until runs the body before testing, so every
        ' page prints at least one row.
        Do
            PosX = 20

            ' The font is reset to regular 8 on every row because most branches replace it with
            ' their own size or weight.
            Font4.Dispose()
            Font4 = New Font("Arial", 8, FontStyle.Regular)


            ' The DataGridView indexer takes the column first and the row second, so this reads
            ' the marker cell of the current row.
            Dim F2 As String = DbTemp(0, ItemsImpresos).Value
            Select Case F2
                ' "*" is a section heading: column 1 centred across the page in 12 bold.
                Case "*"
                    Font4.Dispose()
                    Font4 = New Font("Arial", 12, FontStyle.Bold)
                    rec = New Rectangle(PosX, PosY, ev.MarginBounds.Width + 160, 20)
                    ev.Graphics.DrawString(DbTemp(1, ItemsImpresos).Value, Font4, Brushes.Black, rec, sr)
                    PosY += Font4.GetHeight(ev.Graphics)
                ' "=" is a subtotal line. PosX moves to 510 (20+80+250+60+100). A gray rule runs
                ' from there to the right edge above and below the text. The column 5 label is
                ' drawn at 510 and the column 6 amount is right-aligned at 790.
                Case "="
                    Font4.Dispose()
                    Font4 = New Font("Arial", 9, FontStyle.Bold)
                    PosX += 80
                    PosX += 250

                    PosX += 60
                    PosX += 100
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 160, PosY)
                    ev.Graphics.DrawString(DbTemp(5, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 280

                    ev.Graphics.DrawString(DbTemp(6, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosY += Font4.GetHeight(ev.Graphics) + 1
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 160, PosY)
                ' "/" is like "=" but in 12 bold. Its closing rule restarts at x=20 so it spans
                ' the whole width.
                Case "/"
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 160, PosY)
                    PosX += 80
                    PosX += 250

                    PosX += 60
                    PosX += 100
                    Font4.Dispose()
                    Font4 = New Font("Arial", 12, FontStyle.Bold)
                    ev.Graphics.DrawString(DbTemp(5, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 280

                    ev.Graphics.DrawString(DbTemp(6, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosY += Font4.GetHeight(ev.Graphics) + 1

                    PosX = 20
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 160, PosY)
                ' "!1" leaves a blank line, draws column 1 in 9 bold at x=120, and underlines it
                ' to MarginBounds.Width+100.
                Case "!1"
                    PosY += Font4.GetHeight(ev.Graphics) + 1
                    PosX += 100
                    Font4.Dispose()
                    Font4 = New Font("Arial", 9, FontStyle.Bold)
                    ev.Graphics.DrawString(DbTemp(1, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosY += Font4.GetHeight(ev.Graphics) + 1
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 100, PosY)
                ' "!2" draws columns 1 to 4 right-aligned at x=270, 420, 570 and 720 (starting at
                ' 20+100+150, then adding 150 each time) in 8 bold. It does not advance PosY
                ' itself, so the shared step after the Select moves down.
                Case "!2"
                    PosX += 100
                    PosX += 150
                    Font4.Dispose()
                    Font4 = New Font("Arial", 8, FontStyle.Bold)

                    ev.Graphics.DrawString(DbTemp(1, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(2, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)

                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(3, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(4, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150


                ' "!3" uses the same four positions as "!2", in regular type.
                Case "!3"
                    PosX += 100
                    PosX += 150
                    Font4.Dispose()
                    Font4 = New Font("Arial", 8, FontStyle.Regular)

                    ev.Graphics.DrawString(DbTemp(1, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(2, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)

                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(3, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150
                    ev.Graphics.DrawString(DbTemp(4, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)
                    PosX += 150
                ' "!4" leaves a gap, draws a rule from x=120, then a single line of "*", column 1,
                ' the current currency and column 2.
                Case "!4"
                    PosY += Font4.GetHeight(ev.Graphics) + 1
                    PosX += 100
                    Font4.Dispose()
                    Font4 = New Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawLine(Pens.Gray, PosX, PosY, ev.MarginBounds.Width + 100, PosY)
                    PosY += Font4.GetHeight(ev.Graphics) + 1
                    ev.Graphics.DrawString("*" & DbTemp(1, ItemsImpresos).Value & " " & Lblmoneda.Text & "  " & DbTemp(2, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 300
                ' Any other marker is a detail row laid out under the headers. Column 1 goes in a
                ' 250-wide box so a long description wraps instead of running into the next
                ' column.
                Case Else


                    ev.Graphics.DrawString(DbTemp(0, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 80
                    Dim rec5 As New Rectangle(PosX, PosY, 250, Font4.GetHeight(ev.Graphics))
                    ev.Graphics.DrawString(DbTemp(1, ItemsImpresos).Value, Font4, Brushes.Black, rec5, sl)

                    PosX += 250

                    ev.Graphics.DrawString(DbTemp(2, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 60
                    ev.Graphics.DrawString(DbTemp(3, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 100
                    ev.Graphics.DrawString(DbTemp(4, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY)
                    PosX += 280

                    ev.Graphics.DrawString(DbTemp(6, ItemsImpresos).Value, Font4, Brushes.Black, PosX, PosY, st)

            End Select
            ItemsImpresos += 1
            ' The row height comes from whichever font the branch left in Font4. A 12-bold row
            ' therefore moves the cursor further than a regular one.
            PosY += Font4.GetHeight(ev.Graphics) + 1


        Loop Until PosY >= (ev.MarginBounds.Bottom - 20) Or ItemsImpresos > Maximototal

        ' The last row has been printed. Resetting ItemsImpresos and Page1 lets the next print run
        ' start at row 0, page 1. The footer is drawn 20 units below the bottom margin.
        If ItemsImpresos > Maximototal Then

            ItemsImpresos = 0
            PosX = 0
            PosY = 20
            Page1 = 1
            PosY = PosY + Font4.GetHeight(ev.Graphics)
            Font4 = New Font("Arial", 7, FontStyle.Regular)
            ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.com", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, PosX, ev.MarginBounds.Bottom + 20)
            ev.HasMorePages = False


            ev.HasMorePages = False
        Else
            ' When rows remain, a continuation note with the count so far is printed and Page1
            ' advances. HasMorePages=True makes the print document raise PrintPage again, which
            ' resumes at ItemsImpresos.
            PosX = 20
            PosY = PosY + Font4.GetHeight(ev.Graphics) + 1
            ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, PosX, PosY)
            PosY = 20
            Page1 += 1
            ev.HasMorePages = True
        End If


    End Sub

#End Region

#End Region

    ''' <summary>
    ''' The toolbar button reuses the menu item's Click handler, so both paths run the same exit
    ''' code.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton12.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' ToolStrip2.Tag is handed to ConfBusqueda through its Tag before it is shown modally.
    ''' </summary>
    Private Sub OcultarColumnasToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles OcultarColumnasToolStripMenuItem1.Click
        ConfBusqueda.Tag = ToolStrip2.Tag

        ConfBusqueda.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each currency button copies its caption into Lblmoneda, marks the criteria as changed and
    ''' clicks btnSearch, so the results are reloaded in that currency.
    ''' </summary>
    Private Sub Tlmonea_Click(sender As Object, e As EventArgs) Handles tlmonea.Click
        Lblmoneda.Text = tlmonea.Text
        ContenidofueCambiado = True
        btnSearch.PerformClick()
    End Sub

    Private Sub Tlmoneb_Click(sender As Object, e As EventArgs) Handles tlmoneb.Click

        Lblmoneda.Text = tlmoneb.Text
        ContenidofueCambiado = True
        btnSearch.PerformClick()


    End Sub
    Private Sub Tlmonec_Click(sender As Object, e As EventArgs) Handles tlmonec.Click

        Lblmoneda.Text = tlmonec.Text
        ContenidofueCambiado = True
        btnSearch.PerformClick()
    End Sub
    ''' <summary>
    ''' Fills the three currency buttons from Mone, Monex1 and Monex2. A button is hidden when its
    ''' currency is empty or has a zero exchange rate.
    ''' </summary>
    Sub InicioKitMonedas()
        tlmonea.Text = Mone.ToString
        Lblmoneda.Text = Mone.ToString

        tlmoneb.Text = Monex1.ToString
        tlmonec.Text = Monex2.ToString

        ' VB's Or evaluates both sides, so the rate lookup runs even when the currency text is
        ' empty.
        If (Monex1.ToString = "" Or DevMonedaValorcambioDeCobroDBL(Monex1.ToString) = 0.0) Then tlmoneb.Visible = False
        If (Monex2.ToString = "" Or DevMonedaValorcambioDeCobroDBL(Monex2.ToString) = 0.0) Then tlmonec.Visible = False

        ' When prices in another currency are off, the currency selector is disabled. Otherwise a
        ' non-zero CuentasEnDivisasShort replaces the starting currency caption.
        If PvpEnOtraMOneda = False Then Tlmonsel.Enabled = False
        If Tlmonsel.Enabled Then

            If CuentasEnDivisasShort > 0 Then Lblmoneda.Text = DevMonedaSTR(CuentasEnDivisasShort)

        End If


    End Sub

#Region "FILTRO"
    ''' <summary>
    ''' "No filtrar" clears the selected id in both nidProveeOrCustomer and LblCriterioFinal.Tag,
    ''' and the caption says everything is included.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        lblcriterio.Text = "No filtrar"
        LblCriterioFinal.Text = "Todo"
        ContenidofueCambiado = True
        nidProveeOrCustomer = 0
        LblCriterioFinal.Tag = 0
    End Sub

    ''' <summary>
    ''' The due-state and due-date options change only the captions and the changed flag.
    ''' nidProveeOrCustomer keeps whatever value it had.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles tlvencidos.Click
        lblcriterio.Text = "Documentos Vencidos"
        LblCriterioFinal.Text = "Solo buscar documentos vencidos"
        ContenidofueCambiado = True

    End Sub

    Private Sub PorTipoDeDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tlsinvencer.Click
        lblcriterio.Text = "Documentos Vigentes"
        LblCriterioFinal.Text = "Solo buscar documentos vigentes"
        ContenidofueCambiado = True

    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles tlfvence.Click
        lblcriterio.Text = "Fecha Vencimiento"
        LblCriterioFinal.Text = "filtrar por fecha de vencimiento"
        ContenidofueCambiado = True

    End Sub
    ''' <summary>
    ''' The client, seller, group and supplier options all go through LlamaraX with codes 0 to 3.
    ''' </summary>
    Private Sub PorEquipoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tlcliente.Click
        lblcriterio.Text = "Por Cliente"

        LlamaraX(0)
        ContenidofueCambiado = True

    End Sub

    Private Sub PorVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tlvendedor.Click
        lblcriterio.Text = "Por Vendedor"
        LlamaraX(1)
        ContenidofueCambiado = True


    End Sub



    Private Sub PorGrupoDeClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tlgrupo.Click

        lblcriterio.Text = "Por Grupo"
        LlamaraX(2)
        ContenidofueCambiado = True


    End Sub
    Private Sub Tlporproveedor_Click(sender As Object, e As EventArgs) Handles tlporproveedor.Click
        lblcriterio.Text = "Por proveedor"
        LlamaraX(3)
        ContenidofueCambiado = True


    End Sub

    ''' <summary>
    ''' Clears the previous selection, opens the modal picker for the chosen code, and afterwards
    ''' reads the chosen id back from LblCriterioFinal.Tag. If the picker leaves the Tag at 0,
    ''' nidProveeOrCustomer stays 0.
    ''' </summary>
    Private Sub LlamaraX(nx As Short)
        LblCriterioFinal.Text = ""
        nidProveeOrCustomer = 0
        LblCriterioFinal.Tag = 0
        Select Case nx
            Case 0
                ' A visible instance is closed and MdiParent is cleared because ShowDialog cannot
                ' show a form that is an MDI child.
                If ListaClientes.Visible Then ListaClientes.Close()
                ListaClientes.MdiParent = Nothing
                ListaClientes.chkopcion.Text = "Agregar Resultados a Cuentas"
                ListaClientes.TextBox1.Focus()
                ListaClientes.ShowDialog()


            Case 1

                ' When PrepararListados(21) returns False there is nothing to list, so the form is
                ' disposed and a warning is shown.
                If listasimple.PrepararListados(21) Then
                    listasimple.ShowDialog()

                Else
                    listasimple.Dispose()
                    MsgBox("¡No existen Vendedores disponibles!", MsgBoxStyle.Exclamation, "Error de Datos")
                End If

            Case 2
                ' If the group form is already open, Exit Sub skips the Tag read, leaving the id
                ' at 0.
                If FormIsOpenYet("grupos") Then
                    MsgBox("Ya esta abierto el grupo de Clientes", MsgBoxStyle.Exclamation, "Grupo de Clientes abierto")
                    Exit Sub
                End If
                grupos.Text = "Seleccionar grupo de clientes para cuentas"
                grupos.ShowDialog()


            Case 3
                If FormIsOpenYet("proveedor") Then
                    MsgBox("Ya esta abierto el modulo de proveedores", MsgBoxStyle.Exclamation, "Provedores abierto")
                    Exit Sub
                End If
                proveedor.lblaccion.Text = 8
                proveedor.ShowDialog()
        End Select

        ' Val turns the Tag object into a number, so a Tag that is still 0 leaves the id unchanged
        ' at 0.
        If Val(LblCriterioFinal.Tag) > 0 Then nidProveeOrCustomer = Val(LblCriterioFinal.Tag)
    End Sub

#End Region

#Region "SECCION DE RANGO FECHAS"

    ''' <summary>
    ''' The item texts must match the literal strings tested in Cmbmoving_SelectedIndexChanged and
    ''' Seleccionar, or those options fall through to the default branch.
    ''' </summary>
    Friend Sub InicioReporte()

        CmbMoving.Items.Clear()
        CmbMoving.Items.Add("HOY")
        CmbMoving.Items.Add("AYER")
        CmbMoving.Items.Add("EL DIA")
        CmbMoving.Items.Add("MES ACTUAL")

        CmbMoving.Items.Add("MES ANTERIOR")
        CmbMoving.Items.Add("MES")

        CmbMoving.Items.Add("AÑO ACTUAL")
        CmbMoving.Items.Add("AÑO ANTERIOR")

        CmbMoving.Items.Add("POR RANGO")
        CmbMoving.Items.Add("COMPLETO")


        Seleccionar()
    End Sub


    ''' <summary>
    ''' Any key except Enter is cancelled by setting KeyChar to Chr(0), so a period can only be
    ''' picked from the list, never typed.
    ''' </summary>
    Private Sub Cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CmbMoving.KeyPress

        Select Case e.KeyChar
            Case Chr(13)

                Exit Sub
        End Select

        e.KeyChar = Chr(0)
        Exit Sub


    End Sub

    ''' <summary>
    ''' Dates come from the working date in Main.LblFecaja, not the system clock. Both pickers are
    ''' disabled first, then enabled again only for "EL DIA", "MES" and "POR RANGO". "HOY" and
    ''' "COMPLETO" fall into the last branch and get the working date for both ends. For example,
    ''' "MES ANTERIOR" on a March working date steps back one month into February, then takes that
    ''' month's first and last days.
    ''' </summary>
    Private Sub Cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMoving.SelectedIndexChanged
        Dim d1, d2 As Date

        Date1.Enabled = False
        Date2.Enabled = False
        If CmbMoving.Text = "AYER" Then

            ' DateAdd's result is turned into text and converted back to a Date when it is
            ' assigned to d1.
            d1 = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString

            d2 = d1
        ElseIf CmbMoving.Text = "EL DIA" Then

            d1 = CDate(Main.LblFecaja.Text)

            d2 = CDate(Main.LblFecaja.Text)
            Date1.Enabled = True
            Date1.Focus()
        ElseIf CmbMoving.Text = "MES ACTUAL" Then

            d1 = Inicio_del_Mes(Main.LblFecaja.Text)

            Dim D11 = CDate(Main.LblFecaja.Text)

            ' DateSerial rebuilds the working date without a time part, so the range runs from the
            ' first of the month up to that day.
            d2 = DateSerial(D11.Year, D11.Month, D11.Day)
        ElseIf CmbMoving.Text = "MES ANTERIOR" Then
            d1 = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
            d1 = Inicio_del_Mes(d1)
            d2 = Fin_del_Mes(d1)

        ElseIf CmbMoving.Text = "MES" Then
            ' "MES" takes the month of whatever Date1 currently shows, not the working date.
            d1 = Inicio_del_Mes(Date1.Value)
            d2 = Fin_del_Mes(d1)
            Date1.Enabled = True
            Date1.Focus()
        ElseIf CmbMoving.Text = "AÑO ACTUAL" Then

            d1 = Inicio_del_Año(Main.LblFecaja.Text)
            Dim D11 = CDate(Main.LblFecaja.Text)

            d2 = DateSerial(D11.Year, D11.Month, D11.Day)

        ElseIf CmbMoving.Text = "AÑO ANTERIOR" Then
            d1 = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
            d1 = Inicio_del_Año(d1)
            d2 = Fin_del_Año(d1)

        ElseIf CmbMoving.Text = "POR RANGO" Then


            d1 = Main.LblFecaja.Text
            d2 = Main.LblFecaja.Text
            Date1.Enabled = True
            Date2.Enabled = True
            Date1.Focus()
        Else
            d1 = Main.LblFecaja.Text
            d2 = Main.LblFecaja.Text
        End If


        ' Setting the pickers raises ValueChanged, but only when the value actually changes. The
        ' explicit call makes sure the caption is refreshed even when it does not.
        Date1.Value = d1
        Date2.Value = d2
        Seleccionar()

    End Sub


    ''' <summary>
    ''' Builds the caption as the form's Text plus a period phrase and stores the phrase in
    ''' CmbMoving.Tag. For "EL DIA" and "MES" it also forces Date2 to match Date1, so editing Date1
    ''' keeps the range to one day or one whole month. That assignment fires Date2_ValueChanged,
    ''' which calls this method again once; the repeat stops because Date2 no longer changes.
    ''' </summary>
    Private Sub Seleccionar()

        Dim D11 As Date = Date1.Value


        LblOpcione.Tag = Text


        Dim smoving As String = ""
        If CmbMoving.Text = "HOY" Then
            smoving = " De " & CmbMoving.Text & " (" & Date1.Value & ")"
        ElseIf CmbMoving.Text = "AYER" Then
            smoving = " De " & CmbMoving.Text & " (" & Date1.Value & ")"

        ElseIf CmbMoving.Text = "EL DIA" Then
            smoving = " De " & CmbMoving.Text & " (" & Date1.Value & ")"
            Date2.Value = Date1.Value
        ElseIf CmbMoving.Text = "MES ACTUAL" Then

            ' Dev_Mes turns the month number of Date1 into the text used in the caption.
            smoving = " Del Mes " & Dev_Mes(Val(D11.Month)) & " - " & D11.Year

        ElseIf CmbMoving.Text = "MES ANTERIOR" Then

            smoving = " Del Mes " & Dev_Mes(Val(D11.Month)) & " - " & D11.Year

        ElseIf CmbMoving.Text = "MES" Then

            smoving = " Del Mes " & Dev_Mes(Val(D11.Month)) & " - " & D11.Year
            Date2.Value = Fin_del_Mes(Date1.Value)
        ElseIf CmbMoving.Text = "AÑO ACTUAL" Then
            smoving = " Del Año " & D11.Year
        ElseIf CmbMoving.Text = "AÑO ANTERIOR" Then
            smoving = " Del Año " & D11.Year

        ElseIf CmbMoving.Text = "POR RANGO" Then

            smoving = " Por Rango Desde (" & Date1.Value & ") Hasta (" & Date2.Value & ")"
        ElseIf CmbMoving.Text = "COMPLETO" Then
            smoving = " Todos los Periodos"

        End If

        LblOpcione.Text = LblOpcione.Tag & smoving
        CmbMoving.Tag = smoving

    End Sub


    ''' <summary>
    ''' Enter in Date1 moves to Date2 when a range is being entered, and otherwise starts the search
    ''' straight away.
    ''' </summary>
    Private Sub Date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Date1.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                If Date2.Enabled Then
                    Date2.Focus()
                Else
                    BtnSearch.PerformClick()

                End If
        End Select
    End Sub

    Private Sub Date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Date2.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                ' The search is only triggered while btnSearch is enabled.
                If btnSearch.Enabled Then btnSearch.PerformClick()
        End Select

    End Sub

    Private Sub Date2_ValueChanged(sender As Object, e As EventArgs) Handles Date2.ValueChanged
        Seleccionar()
    End Sub

    ''' <summary>
    ''' Does nothing when Db1 has no rows. The exported file is headed by the company name and tax
    ''' id on two lines.
    ''' </summary>
    Private Sub TlExport_Click(sender As Object, e As EventArgs) Handles TlExport.Click
        If Db1.Rows.Count = 0 Then Exit Sub

        Dim pSelec As New SaveFileDialog
        pSelec.Title = "Exportar Reporte "
        pSelec.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If pSelec.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' vbTab is passed as the separator whichever filter the user picks. A False result
                ' from ExportarReporteS and any exception are both reported in a message box.
                If Not ExportarReporteS(Db1, NombreEmpresa.ToString & vbCrLf & RifEmpresa.ToString, pSelec.FileName, "", vbTab, False) Then MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, "Exportar Reporte")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exportar Reporte")
        End Try
    End Sub

    Private Sub Date1_ValueChanged(sender As Object, e As EventArgs) Handles Date1.ValueChanged
        Seleccionar()
    End Sub

#End Region

End Class
