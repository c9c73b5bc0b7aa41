' Handles bulk work on the product grid dbchargue: marking, filtering, export, printing and
' deleting products. Column 0 of each row holds its check mark and column 1 holds the product
' code. The menu handlers put a mode name into lblqueencontre and enable tlcheck, and that mode
' text also decides whether the two filter boxes accept only numeric keys. Deletion runs in two
' passes: VerificarProductosSinMovimiento asks VerivicarSiProductoElimino about each checked row,
' writes "KILL1" into column 19 for unused products and unchecks the rest. EliminarOciosos then
' deletes only rows that are both checked and tagged. TipTon is raised while deletion runs, and
' export and print return early while it is set.
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    Private Sub EliminarOciosos()
        ' The MsgBox result is stored as a string and converted back to a number. 7 is the No
        ' result, so declining ends the method here.
        Dim Ndd As String = MsgBox("¿Desea Eliminar esta listado de productos sin Movimiento?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar multiples productos")
        If CDbl(Ndd) = 7 Then Exit Sub
        ' HrespA is cleared first, so a True left over from an earlier prompt cannot pass the
        ' check. Deletion continues only if HrespA is True after the Seguro call.
        HrespA = False
        Seguro(9, "Eliminar listado de productos sin movimientos")
        If HrespA = False Then Exit Sub
        ' TipTon marks the grid as busy. tlexport_Click and tlprint_Click return at once while it
        ' is True, and it is reset after the loop.
        TipTon = True
        tlypanel.Enabled = False
        lblresultado.Text = "..>"
        tlapplic.Enabled = False
        tlcheck.Enabled = False
        sliminarproduct = False
        Dim procA As Integer = 0
        pb1.Value = 0
        ' The bar's maximum is the total row count, because the loop advances it once for every
        ' row, checked or not.
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        Dim n As Integer
        For n = 0 To dbchargue.RowCount - 1
            ' A checked row without the "KILL1" tag in column 19 is skipped, as is a tagged row
            ' the user has since unchecked.
            If CBool(dbchargue(0, n).Value) And dbchargue(19, n).Value = "KILL1" Then
                ' The escaped code is used only inside the SQL strings. The file paths and the
                ' Stock lookups use the raw upper-case code.
                Dim pcodeSql As String = MySql.Data.MySqlClient.MySqlHelper.EscapeString(dbchargue(1, n).Value.ToString.ToUpper)
                ' Files, combos, pseudo-products, lots and size/colour rows are removed only when
                ' the product delete reports success. procA counts those successes for the final
                ' message.
                If CrearVarios("DELETE FROM productos where pcode='" + pcodeSql + "'", 1) = True Then
                    procA += 1
                    ' The product's .d3x file under Data\inh and its .jpg under Data are named
                    ' after the upper-case code; each is deleted only if it exists.
                    If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Data\inh\" + dbchargue(1, n).Value.ToString.ToUpper + ".d3x") Then My.Computer.FileSystem.DeleteFile(RutaMain.ToString + EmpFolder + "Data\inh\" + dbchargue(1, n).Value.ToString.ToUpper + ".d3x")
                    If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Data\" + dbchargue(1, n).Value.ToString.ToUpper + ".jpg") Then My.Computer.FileSystem.DeleteFile(RutaMain.ToString + EmpFolder + "Data\" + dbchargue(1, n).Value.ToString.ToUpper + ".jpg")
                    'elimnar combos
                    CrearVarios("DELETE FROM combosS where ccode1='" + pcodeSql + "';", 0)
                    CrearVarios("DELETE FROM pseudoprod where pcodemain='" + pcodeSql + "'", 0)
                    Dim cLote As New Stock
                    ' Lot rows are deleted only when Get_SearchLote finds a lot for the code; the
                    ' size/colour rows below follow the same rule with Get_SearchTallaColor.
                    If cLote.Get_SearchLote(dbchargue(1, n).Value.ToString.ToUpper, "") Then
                        CrearVarios("DELETE FROM lotes where lpcode='" + pcodeSql + "';", 0)
                    End If
                    If cLote.Get_SearchTallaColor(dbchargue(1, n).Value.ToString.ToUpper, 0, 0) Then
                        CrearVarios("DELETE FROM tycolorfull where tcfcod='" + pcodeSql + "';", 0)
                    End If
                End If
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        ' procA is zero when no tagged row was deleted, which includes the case where no row was
        ' tagged at all.
        If procA = 0 Then
            MsgBox("¡No se pudo elimnar ninguno de los productos marcados!", MsgBoxStyle.Exclamation, "Proceso Fallido")
        Else
            MsgBox("¡Eliminados los productos marcados!", MsgBoxStyle.Information, "Proceso Satisfactorio")
        End If
        lblresultado.Text = "..."
        TipTon = False
        tlypanel.Enabled = True
        limpiarLocal()
    End Sub

    Private Sub txtfilt1_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles txtfilt1.KeyPress
        ' procc becomes nonzero in the "Reemplazar" and "Cambiar Unidad de Medida" modes, where
        ' both filter boxes take free text. In every other mode the keys are filtered.
        Dim procc As Short = 0
        If lblqueencontre.Text = "Reemplazar" Then procc += 1
        If lblqueencontre.Text = "Cambiar Unidad de Medida" Then procc += 1
        If procc = 0 Then
            ' "Que Contenga..." has an empty branch, so every key passes. "Extras" and the
            ' guarantee field jump past the filter. Any other lblavise text limits input to
            ' digits, backspace, Enter, comma and period.
            Select Case lblavise.Text
                Case "Que Contenga..."
                Case "Extras"
                    GoTo finalizar
                Case GarantiaCampo.ToString
                    GoTo finalizar
                Case Else
                    ' Either separator key is first passed through Cambiadecimales, and Chr turns
                    ' the result back into a character before the allowed-key check.
                    If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
                    Select Case e.KeyChar
                        Case "0" To "9", vbBack, vbCr, ",", "."
                        Case Else : e.KeyChar = ""
                    End Select
            End Select
finalizar:
        End If
        'enter
        If e.KeyChar = vbCr Then
            Select Case lblavise.Text
                Case "Que Contenga..."
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir la palabra clave a buscar!", MsgBoxStyle.Exclamation, "No ha definido la palabra") : Exit Sub
                    ' The department filter is reset to 0 and apostrophes are stripped before
                    ' Linkdeacciones runs. Clearing lblavise afterwards means a second Enter
                    ' matches no case and does not repeat the search.
                    lbliddepart.Text = 0
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
                Case "Extras"
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir el Extra a buscar!", MsgBoxStyle.Exclamation, "No ha definido el Extra a buscar") : Exit Sub
                    lbliddepart.Text = 0
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
                Case GarantiaCampo.ToString
                    If txtfilt1.Text = "" Then MsgBox("¡Debe definir la garantía a buscar!", MsgBoxStyle.Exclamation, "No ha definido la garantía") : Exit Sub
                    lbliddepart.Text = 0
                    Linkdeacciones(Replace(txtfilt1.Text, "'", ""))
                    lblavise.Text = ""
            End Select
        End If
    End Sub

    Private Sub txtfilt2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtfilt2.KeyPress
        ' Same mode rule as txtfilt1, but with no lblavise exceptions. Outside the two free-text
        ' modes this box always takes only numeric keys.
        Dim procc As Short = 0
        If lblqueencontre.Text = "Reemplazar" Then procc += 1
        If lblqueencontre.Text = "Cambiar Unidad de Medida" Then procc += 1
        If procc = 0 Then
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
            Select Case e.KeyChar
                Case "0" To "9", vbBack, vbCr, ",", "."
                Case Else : e.KeyChar = ""
            End Select
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Runs the Salir menu item's click handler rather than closing the form itself.
        Me.SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub tlexport_Click(sender As Object, e As EventArgs) Handles tlexport.Click
        If dbchargue.Rows.Count = 0 Then Exit Sub
        If TipTon = True Then Exit Sub
        Dim dialogo1 As New SaveFileDialog()
        dialogo1.Title = "Exportar Listado de Productos Clasificados"
        ' The delimiter passed is always a tab, whichever filter (.csv or .txt) the user picks.
        ' The report title ends with the current lblavise text.
        dialogo1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        ' Any exception from the dialog or from ExportarReporteS is shown in a message box instead
        ' of propagating.
        Try
            If dialogo1.ShowDialog() = DialogResult.OK Then
                If ExportarReporteS(dbchargue, "Listado de Productos Clasificados en/por " + lblavise.Text, dialogo1.FileName, "", vbTab, True) = True Then MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
            End If
        Catch ess As Exception
            MsgBox(ess.Message, MsgBoxStyle.Critical, "Error al Exportar")
        End Try
    End Sub

    Private Sub tlprint_Click(sender As Object, e As EventArgs) Handles tlprint.Click
        If dbchargue.Rows.Count = 0 Then Exit Sub
        ' Uses the same guards as export: nothing happens with an empty grid or while a deletion
        ' is running.
        If TipTon = True Then Exit Sub
        imprimirtodos(0, True)
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Showhelp1("invavanced", "")
    End Sub

    Private Sub EliminarProductosSinMovimientoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarProductosSinMovimientoToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Eliminar productos"
        ' This only sets the mode. The message tells the user to press Ejecutar, which is why
        ' tlcheck is enabled afterwards.
        MsgBox("Pulse sobre el botón Ejecutar para marcar los productos a eliminar que no tengan movimientos", MsgBoxStyle.Information, "Eliminar productos sin movimientos")
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' First deletion pass; returns the number of rows tagged. Unchecked rows are left alone. A
    ''' checked row that fails the test is unchecked, so every row still checked afterwards carries
    ''' "KILL1" in column 19.
    ''' </summary>
    Function VerificarProductosSinMovimiento() As Integer
        VerificarProductosSinMovimiento = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        MsgBox("¡Se verificaran los productos a eliminarse y de encontrar productos sin movimientos seran marcados para eliminarse!", MsgBoxStyle.Information, "Marcar productos para eliminar")
        Dim n As Integer
        For n = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue(0, n).Value) Then
                ' The value in column 1 is the product code. A True result means no stock, combo
                ' or production use was found for it.
                If VerivicarSiProductoElimino(dbchargue(1, n).Value) = True Then
                    dbchargue(19, n).Value = "KILL1"
                    VerificarProductosSinMovimiento += 1
                Else
                    dbchargue(0, n).Value = False
                End If
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
    End Function

    ''' <summary>
    ''' Returns True when product bfind looks unused: its quantity fields sum to zero or less, and
    ''' the combo and production checks find nothing. A failed connection or any exception returns
    ''' False, so the product stays unmarked.
    ''' </summary>
    Friend Function VerivicarSiProductoElimino(ByVal bfind As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pden,pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pcomprometido,pproduce,pinventarioinicial,pentradasx,psalidasx,pajustadox,pproducido,pinproduce FROM productos where pcode=@pcode;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@pcode", bfind)
        MyAdapter.SelectCommand = MyCommand
        Dim ntipo As Short = 0
        Dim totals As Double
        Try
            Dim procc As Integer = 0
            totals = 0
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' If no product row exists, totals and ntipo stay 0, and the combo and production
            ' checks below decide the result alone.
            If MyData.Rows.Count > 0 Then
                ' Each of the 19 fields is formatted to 3 decimals by My_Formati, normalised by
                ' Reemplazardecimales and converted with CDbl. Only the sum is tested, so 5 in
                ' pentradasx and -5 in psalidasx give 0 and count as no stock.
                totals = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pinventarioinicial").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pexiste").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito1").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito2").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito3").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito4").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito5").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito6").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito7").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito8").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito9").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pdeposito10").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pcomprometido").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pproduce").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pentradasx").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("psalidasx").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pajustadox").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pproducido").ToString, 3, 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(0).Item("pinproduce").ToString, 3, 0)))
                ntipo = Val(MyData.Rows(0).Item("pden").ToString)
                If totals > 0 Then procc += 1
            End If
            ' The connection is closed before RevisarinComb and RevisarInProduce are called.
            CN_Close(CoN)
            If procc = 0 Then
                ' The combo check is skipped when pden is 1. Otherwise the condition "<> 4" is
                ' passed to RevisarinComb as text.
                If Not ntipo = 1 Then
                    If RevisarinComb(bfind, "<> 4") = True Then procc += 1
                End If
                If RevisarInProduce(bfind) = True Then procc += 1
            End If
            If procc = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ess As Exception
            ' On any error the parameters are cleared and the connection is closed before
            ' returning False, matching the normal path.
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Debug.Print(ess.Message + vbCrLf + vbCrLf + ess.StackTrace)
            Return False
        End Try
    End Function

    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Impuestos PP"
        tlcheck.Enabled = True
    End Sub


    Private Sub AjustarPreciosDeCostoAMonedaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuajustacostomonedasx.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "AjustarCostosNoMigrados"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Recalculates costs and margins for checked rows whose currency in column 3 equals ab. The
    ''' return value counts every checked row, whether or not its currency matched.
    ''' </summary>
    Function ReemplazarMonedaensoloCostos(ByVal ab As String) As Integer
        ReemplazarMonedaensoloCostos = 0
        Dim n As Integer
        For n = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue(0, n).Value) Then
                Dim cel As String = dbchargue(3, n).Value
                If cel = ab Then
                    'proceso
                    dbchargue(3, n).Value = ab
                    ' A non-numeric cost in column 5 becomes 0, and a cost of zero or less is
                    ' replaced by the column 8 value before use.
                    If Not IsNumeric(dbchargue(5, n).Value) Then dbchargue(5, n).Value = 0
                    If CDbl(dbchargue(5, n).Value) <= 0 Then dbchargue(5, n).Value = dbchargue(8, n).Value
                    Dim acosto As Double = dbchargue(5, n).Value
                    If Not IsNumeric(dbchargue(6, n).Value) Then dbchargue(6, n).Value = 0
                    Dim autilidadmayor As Double = dbchargue(6, n).Value
                    If Not IsNumeric(dbchargue(7, n).Value) Then dbchargue(7, n).Value = 0
                    Dim otrautilidad As Double = dbchargue(7, n).Value

                    Dim autilidadvalormayor As Double
                    Dim otrautilidadvalor As Double
                    Dim mipreciolibrei As Double
                    Dim mipreciofinali As Double
                    Dim ultimaConversion As Double

                    Dim otroIva As Double
                    ' The tax rate comes from matching column 4 against tax names 1 to 3. Tax name
                    ' 4, an unmatched name, or yesIva being False all give a rate of 0.
                    If yesIva = True Then
                        If dbchargue(4, n).Value = DevTaxNameSTR(1) Then 'IVA
                            otroIva = Iva1
                        ElseIf dbchargue(4, n).Value = DevTaxNameSTR(2) Then
                            otroIva = Iva2
                        ElseIf dbchargue(4, n).Value = DevTaxNameSTR(3) Then
                            otroIva = Iva3
                        ElseIf dbchargue(4, n).Value = DevTaxNameSTR(4) Then
                            otroIva = 0
                        Else
                            otroIva = 0
                        End If
                    Else
                        otroIva = 0
                    End If

                    ' Format rounds each old price to two decimals as text, and the assignment
                    ' reads it back as a Double.
                    Dim viejoprecio1 As Double = Format(CDbl(dbchargue(9, n).Value), "0.00")
                    Dim viejoprecio2 As Double = Format(CDbl(dbchargue(11, n).Value), "0.00")
                    Dim viejoprecio3 As Double = Format(CDbl(dbchargue(13, n).Value), "0.00")
                    Dim viejoprecio4 As Double = Format(CDbl(dbchargue(15, n).Value), "0.00")
                    Dim viejoprecio5 As Double = Format(CDbl(dbchargue(17, n).Value), "0.00")

                    ' Only rows whose cost is above the first old price are recalculated; all
                    ' other rows keep their values.
                    If acosto > viejoprecio1 Then
                        acosto = PriceInDifMoneyDownS(acosto, DevMonedaValorcambioInternaDBL(ab))
                        ' Example: a converted cost of 50 with margins of 20 and 10 gives 10 and
                        ' 5, so the base price is 65. A column 23 factor of 1.12 makes the final
                        ' price 72.8.
                        autilidadvalormayor = My_Formati(acosto * autilidadmayor / 100, decTot, 0)
                        otrautilidadvalor = My_Formati(acosto * otrautilidad / 100, decTot, 0)
                        mipreciolibrei = My_Formati(acosto + autilidadvalormayor + otrautilidadvalor, decTot, 0)
                        mipreciofinali = mipreciolibrei * CDbl(dbchargue(23, n).Value)
                        dbchargue(5, n).Value = My_Formati(acosto, decTot, 1)
                        dbchargue(8, n).Value = My_Formati(mipreciolibrei, decTot, 1)

                        ' Builds the tax divisor as text. With otroIva 12, Format gives "12.00" or
                        ' "12,00"; the separator is removed and Val reads "1.1200" as 1.12. So an
                        ' old price of 112 becomes 100 before tax. Val always
                        ' reads "." as the decimal point.
                        ultimaConversion = viejoprecio1 / Val("1." + Replace(Replace(Format(otroIva, "00.00"), ",", ""), ".", ""))
                        ' Columns 10, 12, 14 and 16 get DevPorcent of the new base price against
                        ' each old price with tax removed. Column 18 uses the final price instead.
                        dbchargue(10, n).Value = My_Formati(DevPorcent(mipreciolibrei, ultimaConversion), decTot, 1)
                        ' The "00.00" pattern pads single-digit rates, so a rate of 5 gives
                        ' "05.00" and a divisor of 1.05, not 1.5.
                        ultimaConversion = viejoprecio2 / Val("1." + Replace(Replace(Format(otroIva, "00.00"), ",", ""), ".", ""))
                        dbchargue(12, n).Value = My_Formati(DevPorcent(mipreciolibrei, ultimaConversion), decTot, 1)
                        ultimaConversion = viejoprecio3 / Val("1." + Replace(Replace(Format(otroIva, "00.00"), ",", ""), ".", ""))
                        dbchargue(14, n).Value = My_Formati(DevPorcent(mipreciolibrei, ultimaConversion), decTot, 1)
                        ultimaConversion = viejoprecio4 / Val("1." + Replace(Replace(Format(otroIva, "00.00"), ",", ""), ".", ""))
                        dbchargue(16, n).Value = My_Formati(DevPorcent(mipreciolibrei, ultimaConversion), decTot, 1)
                        ultimaConversion = viejoprecio5 / Val("1." + Replace(Replace(Format(otroIva, "00.00"), ",", ""), ".", ""))
                        dbchargue(18, n).Value = My_Formati(DevPorcent(mipreciofinali, ultimaConversion), decTot, 1)

                        ' Any negative percentage is clamped to 0.
                        If CDbl(dbchargue(10, n).Value) < 0.0 Then dbchargue(10, n).Value = 0
                        If CDbl(dbchargue(12, n).Value) < 0.0 Then dbchargue(12, n).Value = 0
                        If CDbl(dbchargue(14, n).Value) < 0.0 Then dbchargue(14, n).Value = 0
                        If CDbl(dbchargue(16, n).Value) < 0.0 Then dbchargue(16, n).Value = 0
                        If CDbl(dbchargue(18, n).Value) < 0.0 Then dbchargue(18, n).Value = 0
                    End If
                End If
                ' The counter sits outside the currency test, so unmatched checked rows are
                ' counted too.
                ReemplazarMonedaensoloCostos += 1
            End If
        Next
    End Function

    Private Sub CambiarTipoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarTipoToolStripMenuItem.Click
        If dbchargue.RowCount = 0 Then Exit Sub
        limpiarLocal()
        lblqueencontre.Text = "Cambiar Unidad de Medida"
        ' Both boxes become editable, and in this mode the KeyPress handlers accept free text.
        ' Each label is assigned twice, and the second text is the one shown.
        txtfilt1.ReadOnly = False
        lblaa1.Text = "<"
        lblaa1.Text = "Tipo a Buscar"
        txtfilt2.ReadOnly = False
        lblaa2.Text = ">"
        lblaa2.Text = "Tipo a Reemplazar"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub chktodos_CheckedChanged(sender As Object, e As EventArgs) Handles chktodos.CheckedChanged
        If chktodos.Focused = False Then Exit Sub
    End Sub

    ''' <summary>
    ''' Sets the check column of every row to ntrue, with no mode or busy check.
    ''' </summary>
    Sub hacertotidos(ByVal ntrue As Boolean)
        Dim n As Integer = 0
        For n = 0 To dbchargue.RowCount - 1
            dbchargue(0, n).Value = ntrue
        Next
    End Sub

End Class
