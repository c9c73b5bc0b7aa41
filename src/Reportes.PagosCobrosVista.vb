' Fills the Reportes form's list view with the payment and collection reports for a monthly or
' daily period, and lets the user inspect and launch them. Rep_PagosyCobros builds rows that each
' carry a title, a numeric report code, a description and a "1"/"0" flag. PrimeraMuestra copies
' the focused row into the detail labels whenever the list is clicked or its selection changes.
' SegundaMuestra, fired by double-click or Enter, reads those labels back. It then either lists
' through AReportes_List or runs through AMake_ProcessStar, depending on whether lbldondel.Text is
' empty; tlrestar clears it.
Partial Public Class Reportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sel_cmd "Mes" adds seven monthly reports, "Rango" only retitles the form and adds no rows,
    ''' and any other value adds eight daily reports. Sub-item 1 holds the report code that
    ''' SegundaMuestra parses, and sub-item 3 holds the flag it passes as a Short.
    ''' </summary>
    Public Sub Rep_PagosyCobros(ByVal sel_cmd As String)
        ' i tracks the index of the row just added, so the sub-items land on the matching row only
        ' when LvReportes is empty on entry.
        Dim i As Integer = 0
        ' Reset on every call so that a True left by an earlier call cannot survive a "Rango" call
        ' or a date that does not match.
        Istodaymismo = False
        Dim date1 As Date = Me.date1.Value()
        ' Reference date for the comparisons below; CDate throws if the label text cannot be read
        ' as a date.
        Dim date2 As Date = CDate(Main.LblFecaja.Text)
        ' Image index shared by every row.
        Dim icocount As Int16 = 1

        If sel_cmd = "Mes" Then
            ' The monthly match ignores the day, so 3 March and 28 March of the same year set
            ' Istodaymismo to True.
            If date1.Month = date2.Month And date1.Year = date2.Year Then Istodaymismo = True
            Text = "Reportes Mensuales"

            LvReportes.Items.Add("Listado de Cheques Recibidos", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(57))
            LvReportes.Items(i).SubItems.Add("Listado de cheques recibidos en el periodo seleccionado")
            ' The first three monthly rows carry flag "1" and the remaining four carry "0"; this
            ' value later reaches AMake_ProcessStar.
            LvReportes.Items(i).SubItems.Add("1") : i += 1

            LvReportes.Items.Add("Listado de Cheques Emitidos", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(58))
            LvReportes.Items(i).SubItems.Add("Listado de cheques emitidos en el periodo seleccionado")
            LvReportes.Items(i).SubItems.Add("1") : i += 1

            LvReportes.Items.Add("Reporte de Entradas y Salidas de Otras Mondedas", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(64))
            LvReportes.Items(i).SubItems.Add("Muestra el reporte con las entradas y salidas en pagos de Otras monedas")
            LvReportes.Items(i).SubItems.Add("1") : i += 1


            LvReportes.Items.Add("Informe de Movimientos de dinero en Cajas/Operadores", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(78))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte de los distintos medios de pagos registrados en caja")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de Otros Pagos Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(90))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Otros Pagos vinculado a un usuario en el mes")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de los Cheques Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(91))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Cheques vinculado a un usuario en el mes")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de Otras Monedas Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(92))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Otras Monedas vinculado a un usuario en el mes")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

        ElseIf sel_cmd = "Rango" Then
            ' No rows are added in this mode, so PrimeraMuestra and the double-click handler find
            ' whatever the list already holds.
            Text = "Reportes por Rango"
        Else
            ' The daily match needs day, month and year all equal; 5 March against 6 March leaves
            ' it False.
            If date1.Day = date2.Day And date1.Month = date2.Month And date1.Year = date2.Year Then Istodaymismo = True
            Text = "Reportes diarios"
            LvReportes.Items.Add("Reporte de Entradas y Salidas de Otras Mondedas", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(66))
            LvReportes.Items(i).SubItems.Add("Muestra el reporte con las entradas y salidas en pagos de Otras monedas")
            LvReportes.Items(i).SubItems.Add("1") : i += 1

            LvReportes.Items.Add("Informe de Movimientos de dinero en Cajas/Operadores", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(79))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte de los distintos medios de pagos registrados en caja en un dia específico")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de dinero por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(80))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte de los distintos medios de pagos vinculado a un usuario")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de dinero en Equipo específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(81))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte de los distintos medios de pagos vinculado a un equipo")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Exploración de Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(84))
            LvReportes.Items(i).SubItems.Add("Muestra una Vitacora de un operador de todas sus transacciones")
            LvReportes.Items(i).SubItems.Add("0") : i += 1


            LvReportes.Items.Add("Informe Detallado de Otros Pagos Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(93))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Otros Pagos vinculado a un usuario en el día")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de los Cheques Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(94))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Cheques vinculado a un usuario en el día")
            LvReportes.Items(i).SubItems.Add("0") : i += 1

            LvReportes.Items.Add("Informe Detallado de Otras Monedas Recibidos por Operador específico", icocount)
            LvReportes.Items(i).SubItems.Add(CStr(95))
            LvReportes.Items(i).SubItems.Add("Muestra un Reporte listado de todos los registros en Otras Monedas vinculado a un usuario en el día")
            LvReportes.Items(i).SubItems.Add("0") : i += 1
        End If
    End Sub

    ''' <summary>
    ''' Click and SelectedIndexChanged both refresh the detail labels, so mouse clicks and keyboard
    ''' moves keep them current.
    ''' </summary>
    Private Sub LvReportes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvReportes.Click
        PrimeraMuestra()

    End Sub

    Private Sub LVreportes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvReportes.SelectedIndexChanged
        PrimeraMuestra()
    End Sub
    Private Sub LvReportes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvReportes.DoubleClick
        ' Guarded so that double-clicking an empty list launches nothing.
        If LvReportes.Items.Count > 0 Then SegundaMuestra()
    End Sub

    Private Sub LVreportes_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LvReportes.KeyPress
        ' Chr(13) is Enter. Unlike double-click there is no count check, and SegundaMuestra then
        ' works from whatever the labels last held.
        If e.KeyChar = Chr(13) Then SegundaMuestra()
    End Sub
    ''' <summary>
    ''' Mirrors the focused row into the labels that SegundaMuestra later reads, and does nothing
    ''' when the list is empty.
    ''' </summary>
    Sub PrimeraMuestra()

        If LvReportes.Items.Count > 0 Then
            ' Example: a focused row "Listado de Cheques Emitidos" gives "LISTADO DE CHEQUES
            ' EMITIDOS " followed by lblinformate's text.
            lbltitulo.Text = LvReportes.FocusedItem.Text.ToUpper() + " " + lblinformate.Text
            lbldetalla.Text = LvReportes.FocusedItem.SubItems.Item(2).Text
            ' lblprivilegio takes the report code from sub-item 1, and lblloubica below takes the
            ' flag from sub-item 3.
            lblprivilegio.Text = LvReportes.FocusedItem.SubItems.Item(1).Text
            lblloubica.Text = LvReportes.FocusedItem.SubItems.Item(3).Text
        End If
    End Sub

    Sub SegundaMuestra()
        ' An empty lbldondel.Text selects list mode, using the range combo text and the code. Val
        ' yields 0 for non-numeric text, so an unset label passes code 0.
        If lbldondel.Text = "" Then AReportes_List(cmbramgo.Text, CInt(Val(lblprivilegio.Text))) : Exit Sub
        ' Otherwise the code, the flag as Short and both picker dates go to AMake_ProcessStar. For
        ' the row coded 58 this passes 58 and 1. A False result only shows the message.
        If AMake_ProcessStar(CInt(Val(lblprivilegio.Text)), CShort(Val(lblloubica.Text)), date1.Value, date2.Value) = False Then MsgBox("¡No se encuentra el Reporte Solicitado " + lblinformate.Text + "!", MsgBoxStyle.Exclamation, "Sin Respuesta del Reporte") : Exit Sub

    End Sub

    Private Sub date1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date1.ValueChanged
        ' Value changes made while the picker lacks focus are ignored, including assignments from
        ' code elsewhere, so only user edits reach SiSeleccionar.
        If Not Me.date1.Focused Then Exit Sub
        SiSeleccionar()
    End Sub

    Private Sub date2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date2.ValueChanged
        If Not Me.date2.Focused Then Exit Sub
        SiSeleccionar()
    End Sub

    Private Sub cmbramgo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbramgo.SelectedIndexChanged
        ' Same focus rule as the date pickers, so setting the combo from code does not trigger
        ' SiSeleccionar.
        If Not Me.cmbramgo.Focused Then Exit Sub
        SiSeleccionar()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Routes through the exit menu item so that both controls share that item's handler.
        SalirToolStripMenuItem.PerformClick()

    End Sub

    Private Sub VToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VToolStripMenuItem.Click
        ' This handler and the four that follow each set one ListView display mode and touch no
        ' other state.
        LvReportes.View = View.Details
    End Sub

    Private Sub VistaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaToolStripMenuItem.Click
        LvReportes.View = View.LargeIcon
    End Sub

    Private Sub IconosPequeñosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconosPequeñosToolStripMenuItem.Click
        LvReportes.View = View.SmallIcon
    End Sub

    Private Sub ListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListaToolStripMenuItem.Click
        LvReportes.View = View.List
    End Sub

    Private Sub TileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileToolStripMenuItem.Click
        LvReportes.View = View.Tile
    End Sub

    Private Sub tlrestar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlrestar.Click
        ' Clearing lbldondel sends SegundaMuestra back to its AReportes_List branch; SiSeleccionar
        ' then runs with that reset state.
        lbldondel.Tag = 0 : lbldondel.Text = ""
        SiSeleccionar()
    End Sub
End Class
