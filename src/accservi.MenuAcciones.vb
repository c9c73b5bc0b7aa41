' Bulk editing of service records shown in the dbchargue grid. Loading menus set lblavise and call
' Linkdeacciones to fill the grid, and the filter text boxes take either a search word or the
' number an action needs. Each action menu records its mode string in lblqueencontre, opens
' txtfilt1 for input where a value is needed and enables tlcheck. tlapplic runs only once
' lblresultado reads "Ok": it sends one UPDATE per checked row through CrearVarios and repeats it
' through EntornoSucursalPrepara when SucurYes is 1. The TipTon flag and the disabled tlypanel
' mark the time a save is running.
Imports MySql.Data.MySqlClient

Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling each backslash and then each
    ''' single quote, so a'b\c becomes a''b\\c. The text and code cells of the grid all pass through
    ''' it before being spliced into the UPDATE.
    ''' </summary>
    Private Function EscaparTextoSql(valor As Object) As String
        Return Replace(Replace(Convert.ToString(valor), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Writes the grid back to the servicios table. Only rows whose column 0 checkbox is set are
    ''' written, one UPDATE each, keyed by the scode in column 1. A false result from CrearVarios
    ''' just goes uncounted, while an exception ends the whole loop and leaves later rows unsaved.
    ''' </summary>
    Private Sub tlapplic_Click(sender As Object, e As EventArgs) Handles tlapplic.Click

        ' The save runs only after lblresultado has been set to "Ok". The text then changes to
        ' "..>" and finally "...", so another click cannot repeat the save until something sets it
        ' to "Ok" again.
        If lblresultado.Text <> "Ok" Then Exit Sub

        ' TipTon, the disabled panel and the disabled buttons keep other actions from starting
        ' while rows are being written.
        TipTon = True
        tlypanel.Enabled = False
        lblresultado.Text = "..>"
        tlapplic.Enabled = False
        tlcheck.Enabled = False

        Dim ejecurtar As String = ""
        ' Counts the rows whose UPDATE CrearVarios reported as successful; this count alone
        ' decides which final message appears.
        Dim TodosBienSave As Integer = 0
        pb1.Value = 0
        ' The maximum is the full row count, but the bar advances only for checked rows, so it is
        ' forced to the maximum after the loop.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0

        Try
        ' This For declares its own slrow, which hides the form's slrow field set in
        ' dbchargue_CellContentClick, so that field is left unchanged here.
        For slrow As Integer = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, slrow).Value Then
                ' Column map: 2 is the description (upper-cased), 3 is the currency via
                ' DevMonedaID, 4 is the tax via DevTaxNameINT, and 5 to 16 are the numeric cost,
                ' price and percentage fields. 19 goes to semptychk, 20 to smedida, 21 to
                ' sdescuenta and 22 to scomision; columns 17 and 18 are not written. Numbers pass
                ' through CDbl and the culture's string form, then any comma becomes a period, so
                ' 12,5 under a comma culture is written as 12.5. A cell CDbl cannot convert throws
                ' and lands in the Catch.
                ejecurtar = "UPDATE servicios SET sdescribe='" & EscaparTextoSql(CStr(dbchargue.Item(2, slrow).Value).ToUpper) & "',smoneydif=" & DevMonedaID(dbchargue.Item(3, slrow).Value) &
                            ",siva=" & DevTaxNameINT(dbchargue.Item(4, slrow).Value) & ",scostoreal=" & Replace(CDbl(dbchargue.Item(5, slrow).Value), ",", ".") & ",sgastos=" & Replace(CDbl(dbchargue.Item(6, slrow).Value), ",", ".") &
                            ",sdesc1=" & Replace(CDbl(dbchargue.Item(7, slrow).Value), ",", ".") & ",scosto=" & Replace(CDbl(dbchargue.Item(8, slrow).Value), ",", ".") &
                            ",sventa1=" & Replace(CDbl(dbchargue.Item(9, slrow).Value), ",", ".") & ",sporc1=" & Replace(CDbl(dbchargue.Item(10, slrow).Value), ",", ".") &
                            ",sventa2=" & Replace(CDbl(dbchargue.Item(11, slrow).Value), ",", ".") & ",sporc2=" & Replace(CDbl(dbchargue.Item(12, slrow).Value), ",", ".") &
                            ",sventa3=" & Replace(CDbl(dbchargue.Item(13, slrow).Value), ",", ".") & ",sporc3=" & Replace(CDbl(dbchargue.Item(14, slrow).Value), ",", ".") &
                            ",sventa4=" & Replace(CDbl(dbchargue.Item(15, slrow).Value), ",", ".") & ",sporc4=" & Replace(CDbl(dbchargue.Item(16, slrow).Value), ",", ".") & ",semptychk='" & EscaparTextoSql(dbchargue.Item(19, slrow).Value) &
                            "',smedida='" & EscaparTextoSql(dbchargue.Item(20, slrow).Value) & "',sdescuenta='" & Replace(CDbl(dbchargue.Item(21, slrow).Value), ",", ".") &
                            "',scomision='" & Replace(CDbl(dbchargue.Item(22, slrow).Value), ",", ".") & "' where scode='" & EscaparTextoSql(dbchargue.Item(1, slrow).Value) & "';"

                ' The branch copy through EntornoSucursalPrepara is made only when SucurYes is 1
                ' and only after the local UPDATE succeeded. It receives the same SQL text and the
                ' row's code.
                If CrearVarios(ejecurtar, 1) = True Then
                    If SucurYes = 1 Then EntornoSucursalPrepara(2, dbchargue.Item(1, slrow).Value, ejecurtar, 0, False)
                    TodosBienSave = TodosBienSave + 1
                End If
                ' Advances for every checked row, whether or not its save succeeded.
                pb1.Value += 1
            End If
        Next
        Catch ex As Exception
            ' Any exception, from a conversion or a database call, stops the remaining rows. Rows
            ' saved before it stay saved and are still counted.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Proceso Fallido")
        End Try
        pb1.Value = pb1.Maximum

        ' One success among several checked rows is enough for the success message, so partial
        ' failures are not reported on their own.
        If TodosBienSave = 0 Then
            MsgBox("¡No se pudo aplicar ninguno de los cambios solicitados!", MsgBoxStyle.Exclamation, "Proceso Fallido")
        Else
            MsgBox("¡Aplicados los cambios solicitados!", MsgBoxStyle.Information, "Proceso Satisfactorio")
        End If

        ' Restores the idle state before limpiarLocal runs; tlapplic and tlcheck are not
        ' re-enabled here.
        lblresultado.Text = "..."
        TipTon = False
        tlypanel.Enabled = True

        limpiarLocal()
    End Sub

    Private Sub txtfilt1_DragDrop(sender As Object, e As DragEventArgs) Handles txtfilt1.DragDrop

    End Sub

    ''' <summary>
    ''' Filters typing in txtfilt1 and starts a search on Enter. Unless lblqueencontre is
    ''' "Reemplazar", free text is allowed only in the search modes named in lblavise. In every
    ''' other mode the box takes a number.
    ''' </summary>
    Private Sub txtfilt1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfilt1.KeyPress
        If lblqueencontre.Text <> "Reemplazar" Then
            Select Case lblavise.Text
                Case "Que Contenga..."

                Case "Extras"

                Case "Departamento"

                Case ModMain.GarantiaCampo.ToString

                Case Else
                    ' A typed '.' or ',' is first swapped for the character code Cambiadecimales
                    ' returns, then filtered like any other key.
                    If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
                    Select Case e.KeyChar
                        ' Only digits, Backspace, Enter, Chr(44) (comma) and Chr(46) (period)
                        ' pass; every other key has its character cleared so it is not inserted.
                        Case "0" To "9", Chr(Keys.Back), Chr(Keys.Enter), Chr(44), Chr(46)
                        Case Else
                            e.KeyChar = ""
                    End Select
            End Select
        End If

        ' The Enter check sits outside the filter, so it also runs in Reemplazar mode, but only
        ' the four search modes react to it.
        If e.KeyChar = ChrW(Keys.Return) Then
            Select Case lblavise.Text
                Case "Que Contenga..."
                    ' An empty box shows a prompt and leaves lblavise as it is, so the user can
                    ' type and press Enter again. Single quotes are stripped before Linkdeacciones
                    ' gets the text, so ab'c is searched as abc. lblavise is then cleared, so a
                    ' later Enter does not repeat the search.
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir la palabra clave a buscar!", vbExclamation, "No ha definido la palabra") : Exit Sub
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
                Case "Extras"
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir el Extra a buscar!", vbExclamation, "No ha definido el Extra a buscar") : Exit Sub
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
                ' The case label comes from ModMain.GarantiaCampo, the same value
                ' GarantíaToolStripMenuItem_Click puts in lblavise, so the two always match.
                Case ModMain.GarantiaCampo.ToString
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir la garantía a buscar!", vbExclamation, "No ha definido la garantía") : Exit Sub
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
                Case "Departamento"
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir el Departamento a buscar!", vbExclamation, "No ha definido el Departamento a buscar") : Exit Sub
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Outside Reemplazar mode, txtfilt2 always takes a number, with the same decimal swap and key
    ''' filter as the numeric modes of txtfilt1.
    ''' </summary>
    Private Sub txtfilt2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfilt2.KeyPress
        If lblqueencontre.Text <> "Reemplazar" Then
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            Select Case e.KeyChar
                Case "0" To "9", Chr(Keys.Back), Chr(Keys.Enter), Chr(44), Chr(46)
                Case Else
                    e.KeyChar = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Action menus share one pattern: quit when the grid is empty, clear the previous state with
    ''' limpiarLocal, record the mode string in lblqueencontre, open txtfilt1 for the number and
    ''' enable tlcheck. Here txtfilt2 is also made read-only, so a single value is entered.
    ''' </summary>
    Private Sub DefinirUnPorcentajeDeDescuentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirUnPorcentajeDeDescuentoToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Descuento PP"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Descuento"
        txtfilt2.ReadOnly = True

        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' A click in column 0, the checkbox column tlapplic reads to choose rows, is passed to accione
    ''' with the current row index. That index is also kept in the form's slrow field.
    ''' </summary>
    Private Sub dbchargue_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dbchargue.CellContentClick
        If dbchargue.Rows.Count = 0 Then Exit Sub
        slrow = dbchargue.CurrentRow.Index

        If dbchargue.CurrentCell.ColumnIndex = 0 Then
            accione(slrow)
        End If
    End Sub

    ''' <summary>
    ''' Same input setup as the discount action, but for the commission mode; txtfilt2 is locked
    ''' here too.
    ''' </summary>
    Private Sub DefinirUnPorcentajeDeComisiónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirUnPorcentajeDeComisiónToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Comisiones PP"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Comisión"
        txtfilt2.ReadOnly = True

        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub TodosLosProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodosLosProductosToolStripMenuItem.Click
        lblavise.Text = "Todos"
        limpiarLocal()
        dbchargue.Rows.Clear()
        Linkdeacciones("Todos los Servicios")
    End Sub

    ''' <summary>
    ''' Tax actions need no typed value, so txtfilt1 is not opened; only the mode string differs
    ''' among the EX, I1, I2 and I3 variants.
    ''' </summary>
    Private Sub DefinirTodosAExentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAExentoToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Impuestos EX"
        tlcheck.Enabled = True
    End Sub

    Private Sub DefinirTodosAIVA1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA1ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Impuestos I1"
        tlcheck.Enabled = True
    End Sub

    Private Sub DefinirTodosAIVA2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA2ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Impuestos I2"
        tlcheck.Enabled = True
    End Sub

    Private Sub DefinirTodosAIVA3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA3ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Impuestos I3"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Increase actions set a percentage mode whose string names the target: all sale prices,
    ''' invoice cost, or one of prices 1 to 4.
    ''' </summary>
    Private Sub PorcentajeSobrePreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorcentajeSobrePreciosDeVentaToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Todos PVP"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Costo Factura"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta1ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 1"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta2ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 2"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta3ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 3"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta4ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 4"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Decrease counterparts of the increase menus, with mode strings starting with "Disminuir %".
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Todos PVP"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Costo Factura"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 1"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 2"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 3"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 4"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Set-value modes take an amount rather than a percentage. Their strings start with
    ''' "Establecer" and name all sale prices, one price, or the invoice cost.
    ''' </summary>
    Private Sub DefinirTodosLosPreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosLosPreciosDeVentaToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Todos los PVP"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub DefinirSoloElPrecioDeVenta1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirSoloElPrecioDeVenta1ToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 1"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Costo Factura"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Costo a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 2"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 3"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 4"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Currency modes A, B and C, like the tax modes, need no typed value.
    ''' </summary>
    Private Sub mnudefine1_Click(sender As Object, e As EventArgs) Handles mnudefine1.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Define Moneda A"
        tlcheck.Enabled = True
    End Sub

    Private Sub mnudefine2_Click(sender As Object, e As EventArgs) Handles mnudefine2.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Define Moneda B"
        tlcheck.Enabled = True
    End Sub

    Private Sub mnudefine3_Click(sender As Object, e As EventArgs) Handles mnudefine3.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Define Moneda C"
        tlcheck.Enabled = True
    End Sub

    Private Sub dbchargue_DoubleClick(sender As Object, e As EventArgs) Handles dbchargue.DoubleClick

    End Sub

    ''' <summary>
    ''' Profit-percentage modes for prices 1 to 4; the variants for prices 3 and 4 follow the
    ''' rounding action below.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 1"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 2"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' The rounding action needs no input; its mode string is "Quitar Decimeles PVP", exactly as
    ''' spelled here.
    ''' </summary>
    Private Sub AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Quitar Decimeles PVP"

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 3"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 4"
        txtfilt1.ReadOnly = False

        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"

        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens help under the topic key "invavanced".
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Showhelp1("invavanced", "")
    End Sub

    ''' <summary>
    ''' Starts a warranty search. lblavise gets the GarantiaCampo text, so the key filter of
    ''' txtfilt1 lets letters through and its Enter handler passes the typed word to Linkdeacciones.
    ''' The grid is emptied first.
    ''' </summary>
    Private Sub GarantíaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GarantíaToolStripMenuItem.Click
        lblavise.Text = ModMain.GarantiaCampo.ToString
        limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()
    End Sub

End Class
