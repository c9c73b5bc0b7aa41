' Builds and formats the product grid, chains Enter-key focus through the lot and pricing inputs,
' and shows the sale prices converted into a second currency along with tooltips that add or
' remove the tax. Changing the pricing-mode combo calls Siloca, which decides whether the five
' price boxes or the five percentage boxes are editable, then reapplies restrictions and
' recalculates the sale prices. CalcularVmonedas reads the currency selector from lblmonedasem and
' fills the currency labels and lblpreciop1–5; hovering over those labels passes their values to
' Lomuestraaqui for the tax tooltip. The delete, print and export actions hand off to
' Deletecompras, Imprimirtodos and ModMain.ExportarReporteS. Exports first reset the shared HrespA
' flag and go ahead only if Seguro leaves it True.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds 58 columns, indexed 0 through 57. Each column's name is its index converted to text
    ''' (for example "4"), and its header is the label given. The index-based lookups below depend
    ''' on this order. Headers that include Mone or IVApais capture those values only when the
    ''' columns are created. Column 22 and columns 44–46 share the header "Desc %+", so only the
    ''' index tells them apart.
    ''' </summary>
    Friend Sub LocalColumns()
        ' Rebuilding happens only when the grid has zero or one column, so repeated calls leave
        ' existing columns untouched and do not update the currency or tax text in the headers.
        If (DbProductos.ColumnCount > 1) Then Return
        DbProductos.Columns.Clear()
        DbProductos.Columns.Add(0, "Encl")
        DbProductos.Columns.Add(1, "Cantidad")
        DbProductos.Columns.Add(2, "Codigo")
        DbProductos.Columns.Add(3, "Detalle")
        DbProductos.Columns.Add(4, "Costo " + Mone.ToString)
        DbProductos.Columns.Add(5, "Sub Total " + Mone.ToString)
        DbProductos.Columns.Add(6, "Costo Full " + Mone.ToString)
        DbProductos.Columns.Add(7, "Costo *")
        DbProductos.Columns.Add(8, "Sub Total *")
        DbProductos.Columns.Add(9, "Costo Full *")
        DbProductos.Columns.Add(10, "Precio 1 ")
        DbProductos.Columns.Add(11, "Porc 1 % ")
        DbProductos.Columns.Add(12, "Precio 2 ")
        DbProductos.Columns.Add(13, "Porc 2 % ")
        DbProductos.Columns.Add(14, "Precio 3 ")
        DbProductos.Columns.Add(15, "Porc 3 % ")
        DbProductos.Columns.Add(16, "Precio 4 ")
        DbProductos.Columns.Add(17, "Porc 4 % ")
        DbProductos.Columns.Add(18, "Precio 5 ")
        DbProductos.Columns.Add(19, "Porc 5 %")
        DbProductos.Columns.Add(20, "Moneda")
        DbProductos.Columns.Add(21, "Cambio")
        DbProductos.Columns.Add(22, "Desc %+")
        DbProductos.Columns.Add(23, IVApais.ToString + " Compra")
        DbProductos.Columns.Add(24, "Fecha")
        DbProductos.Columns.Add(25, "Factura")
        DbProductos.Columns.Add(26, "ID Proveedor")
        DbProductos.Columns.Add(27, "Otros")
        DbProductos.Columns.Add(28, "Existencia")
        DbProductos.Columns.Add(29, "Dep. 1")
        DbProductos.Columns.Add(30, "Dep. 2")
        DbProductos.Columns.Add(31, "Dep. 3")
        DbProductos.Columns.Add(32, "Sucursal")
        DbProductos.Columns.Add(33, IVApais.ToString + " Venta")
        DbProductos.Columns.Add(34, "Presen")
        DbProductos.Columns.Add(35, "U. Derivada")
        DbProductos.Columns.Add(36, "No Aplica")
        DbProductos.Columns.Add(37, "Lote")
        DbProductos.Columns.Add(38, "Vence")
        DbProductos.Columns.Add(39, "Talla")
        DbProductos.Columns.Add(40, "Color")
        DbProductos.Columns.Add(41, "Precio Lote *")
        DbProductos.Columns.Add(42, "Departamento")
        DbProductos.Columns.Add(43, "Sub Departamento")
        DbProductos.Columns.Add(44, "Desc %+")
        DbProductos.Columns.Add(45, "Desc %+")
        DbProductos.Columns.Add(46, "Desc %+")
        DbProductos.Columns.Add(47, "Referencia")
        DbProductos.Columns.Add(48, "Dep. 4")
        DbProductos.Columns.Add(49, "Dep. 5")
        DbProductos.Columns.Add(50, "Dep. 6")
        DbProductos.Columns.Add(51, "Dep. 7")
        DbProductos.Columns.Add(52, "Dep. 8")
        DbProductos.Columns.Add(53, "Dep. 9")
        DbProductos.Columns.Add(54, "Dep. 10")
        DbProductos.Columns.Add(55, "Costo x Moneda")
        DbProductos.Columns.Add(56, "ExA")
        DbProductos.Columns.Add(57, "ExB")
        ' Right-aligns the numeric columns (quantities, costs, prices, percentages, rate,
        ' discounts, stock and the Dep. columns). Text and date columns keep the default
        ' alignment.
        DbProductos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(41).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(44).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(45).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(46).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(48).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(49).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(50).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(51).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(52).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(53).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(54).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbProductos.Columns(55).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Column 0 stays in the grid, so index-based access still works, but the user never sees
        ' it.
        DbProductos.Columns(0).Visible = False
    End Sub

    Private Sub Txtlote_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtlote.KeyPress
        ' Enter moves focus to the lot date picker, continuing the keyboard entry chain.
        If e.KeyChar = Chr(13) Then datelote.Focus()
    End Sub


    Private Sub datelote_GotFocus(sender As Object, e As System.EventArgs) Handles datelote.GotFocus
        ' The highlight is applied only while the picker is enabled. The LostFocus handler uses
        ' the same check to restore the window color.
        If datelote.Enabled Then datelote.BackColor = Drawing.Color.LightGreen
    End Sub

    Private Sub datelote_LostFocus(sender As Object, e As System.EventArgs) Handles datelote.LostFocus
        If datelote.Enabled Then datelote.BackColor = SystemColors.Window
    End Sub

    Private Sub datelote_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles datelote.KeyPress
        ' On Enter, if chktyc is checked and GrpTyC is enabled, focus stays where it is. Otherwise
        ' it moves to the lot price combo.
        If e.KeyChar = Chr(13) Then
            If chktyc.CheckState = CheckState.Checked And GrpTyC.Enabled Then

            Else
                cmbpricelote.Focus()
            End If
        End If
    End Sub


    Private Sub EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Click
        ' Passes mode 1 to Deletecompras. The confirmation appears only when Deletecompras returns
        ' True, so a refused or failed delete shows nothing here.
        If Deletecompras(1) Then MsgBox("¡Compra eliminada Satisfactoriamente!", MsgBoxStyle.Exclamation, "Eliminar Compra")
    End Sub

    Private Sub EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Click
        ' Same flow as the handler above, but passes mode 0.
        If Deletecompras(0) Then MsgBox("¡Compra eliminada Satisfactoriamente!", MsgBoxStyle.Exclamation, "Eliminar Compra")
    End Sub

    Private Sub EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Click
        ' Passes mode 2. Unlike the two handlers above, the confirmation uses the Information
        ' icon.
        If Deletecompras(2) Then MsgBox("¡Compra eliminada Satisfactoriamente!", MsgBoxStyle.Information, "Eliminar Compra")
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As System.EventArgs) Handles TlNuevaCompra.Click
        ' Runs whatever handlers are attached to tlnueva's Click event, so both buttons behave the
        ' same.
        tlnueva.PerformClick()
    End Sub

    Private Sub cmbmelocambia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbmelocambia.KeyPress
        ' Enter sends focus to the first price box if prices are editable, otherwise to the first
        ' percentage box, matching the mode chosen in Siloca.
        If e.KeyChar = Chr(13) Then
            If txtprecio1.ReadOnly = False Then
                txtprecio1.Focus()
            Else
                txtpr1.Focus()
            End If
        End If
    End Sub

    Private Sub cmbmelocambia_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbmelocambia.SelectedIndexChanged
        ' Acts only while the combo has focus, so selection changes made by code (while loading or
        ' resetting the form) do not toggle the boxes or trigger a recalculation.
        If Not cmbmelocambia.Focused Then Return
        Siloca()
    End Sub
    Sub Siloca()
        ' The comparison is exact, case-sensitive text. Any other text, including an empty one,
        ' makes the prices editable and the percentages read-only.
        If cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia" Then
            txtprecio1.ReadOnly = True
            txtprecio2.ReadOnly = True
            txtprecio3.ReadOnly = True
            txtprecio4.ReadOnly = True
            txtprecio5.ReadOnly = True
            txtpr1.ReadOnly = False
            txtpr2.ReadOnly = False
            txtpr3.ReadOnly = False
            txtpr4.ReadOnly = False
            txtpr5.ReadOnly = False
        Else
            txtpr1.ReadOnly = True
            txtpr2.ReadOnly = True
            txtpr3.ReadOnly = True
            txtpr4.ReadOnly = True
            txtpr5.ReadOnly = True
            txtprecio1.ReadOnly = False
            txtprecio2.ReadOnly = False
            txtprecio3.ReadOnly = False
            txtprecio4.ReadOnly = False
            txtprecio5.ReadOnly = False
        End If
        ' Runs after the toggle, so anything LockbyRestriccion changes is applied on top of it
        ' rather than being overwritten by it.
        If KeepLock Then LockbyRestriccion()
        ' Recalculates only after the editable side is settled.
        CalculoPreciosVenta()
    End Sub

    Sub CalcularVmonedas()
        ' Val yields 0 for empty or non-numeric text, and that falls through to the base currency
        ' Mone. Only 1 and 2 select Monex1 or Monex2.
        Dim itemMi As Integer = Val(lblmonedasem.Text)
        Dim monetext2 As String = Mone.ToString
        Dim monetext3 As String = Mone.ToString
        If itemMi = 1 Then monetext2 = Monex1.ToString Else If itemMi = 2 Then monetext2 = Monex2.ToString
        lblmoneor.Text = monetext2
        Label136.Text = monetext2
        lblmoneoficial.Text = monetext2
        Label42.Text = monetext2
        Label101.Text = Mone.ToString
        Label71.Text = Mone.ToString
        Label73.Text = Mone.ToString
        Label42.Text = Mone.ToString
        Label179.Text = monetext2
        Label181.Text = Mone.ToString
        ' Each value stays 0 when its price box is not numeric, so that label shows a formatted
        ' zero instead of leaving the old value.
        Dim val11 As Double, val22 As Double, val33 As Double, val44 As Double, val55 As Double
        ' Each price is passed through ModMain.PriceInDifMoneyUPS together with the exchange rate
        ' that DevMonedaValorcambioInternaDBL returns for the currency name DevMonedaSTR gives for
        ' itemMi. All five prices use the same rate.
        If IsNumeric(txtprecio1.Text) Then val11 = ModMain.PriceInDifMoneyUPS(CDbl(txtprecio1.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(itemMi)))
        If IsNumeric(txtprecio2.Text) Then val22 = ModMain.PriceInDifMoneyUPS(CDbl(txtprecio2.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(itemMi)))
        If IsNumeric(txtprecio3.Text) Then val33 = ModMain.PriceInDifMoneyUPS(CDbl(txtprecio3.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(itemMi)))
        If IsNumeric(txtprecio4.Text) Then val44 = ModMain.PriceInDifMoneyUPS(CDbl(txtprecio4.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(itemMi)))
        If IsNumeric(txtprecio5.Text) Then val55 = ModMain.PriceInDifMoneyUPS(CDbl(txtprecio5.Text), DevMonedaValorcambioInternaDBL(DevMonedaSTR(itemMi)))
        lblpreciop1.Text = My_Formati(val11, decTot, 1)
        lblpreciop2.Text = My_Formati(val22, decTot, 1)
        lblpreciop3.Text = My_Formati(val33, decTot, 1)
        lblpreciop4.Text = My_Formati(val44, decTot, 1)
        lblpreciop5.Text = My_Formati(val55, decTot, 1)
        ' Applies only when the selected currency is the base one and the display currency differs
        ' from it, meaning itemMi was 1 or 2.
        If (cmbtipomenda.Text = Mone.ToString) And (monetext2 <> Mone.ToString) Then
            ' Fills the rate label, and retitles Label159, only while it shows 0, so a rate
            ' already on display is never overwritten.
            If lbltscambio.Text = 0 Then lbltscambio.Text = My_Formati(DevMonedaValorcambioInternaDBL(monetext2), decTot, 1) : Label159.Text = "Valor de tasa de Interna"
        End If

    End Sub

    Private Sub lblpreciop1_MouseHover(sender As Object, e As System.EventArgs) Handles lblpreciop1.MouseHover
        Lomuestraaqui(1)
    End Sub
    ''' <summary>
    ''' ilo selects which of the five converted-price labels to read and attach the tooltip to. Any
    ''' other value leaves valin at 0, so no tooltip is set.
    ''' </summary>
    Sub Lomuestraaqui(ByVal ilo As Integer)
        Dim annot As String = ""
        Dim anvalor As Double = 0
        Dim valin As Double = 0
        Dim de As String = ""
        Dim laco As New Label
        If ilo = 1 Then
            ' The label text is converted implicitly to Double. Non-numeric text leaves valin at
            ' 0.
            If IsNumeric(lblpreciop1.Text) Then valin = (lblpreciop1.Text)
            laco = lblpreciop1
        ElseIf ilo = 2 Then
            If IsNumeric(lblpreciop2.Text) Then valin = (lblpreciop2.Text)
            laco = lblpreciop2
        ElseIf ilo = 3 Then
            If IsNumeric(lblpreciop3.Text) Then valin = (lblpreciop3.Text)
            laco = lblpreciop3
        ElseIf ilo = 4 Then
            If IsNumeric(lblpreciop4.Text) Then valin = (lblpreciop4.Text)
            laco = lblpreciop4
        ElseIf ilo = 5 Then
            If IsNumeric(lblpreciop5.Text) Then valin = (lblpreciop5.Text)
            laco = lblpreciop5
        End If

        ' When yesIva is True the shown price is treated as including tax and is divided by the
        ' factor. Otherwise it is multiplied. With a rate of 16, a price of 116 gives 100 in the
        ' first case, and a price of 100 gives 116 in the second.
        If yesIva = True Then
            de = " Precio de Venta sin " & IVApais.ToString
            ' The tax factor is built as text: the rate is formatted as "00.00", its decimal
            ' separator is removed, and "1." is put in front. A rate of 16 gives "1.1600", so the
            ' factor is 1.16, and 16.5 gives 1.165. A rate of 5 gives 1.05. txteiva1 must hold a
            ' number, or CDbl throws.
            anvalor = ModMain.My_Formati(valin / Val("1." & Replace(Replace(Format(CDbl(txteiva1.Text), "00.00"), ",", ""), ".", "")), decTot, 0)
            annot = Mone.ToString + " " & anvalor
        Else
            de = " Precio de Venta con " & IVApais.ToString
            ' Same text-built factor as above, but applied by multiplication to add the tax.
            anvalor = ModMain.My_Formati(valin * Val("1." & Replace(Replace(Format(CDbl(txteiva1.Text), "00.00"), ",", ""), ".", "")), decTot, 0)
            annot = Mone.ToString + " " & anvalor
        End If
        ' A tooltip is set only for positive values. For zero or negative values, any tooltip set
        ' earlier on that label is kept. The title and icon belong to tpl1 as a whole, so they
        ' apply to every label it serves.
        If valin > 0 Then
            tpl1.SetToolTip(laco, annot)
            tpl1.ToolTipTitle = de
            tpl1.ToolTipIcon = ToolTipIcon.Info
        End If

    End Sub

    Private Sub lblpreciop2_MouseHover(sender As Object, e As System.EventArgs) Handles lblpreciop2.MouseHover
        Lomuestraaqui(2)
    End Sub

    Private Sub lblpreciop3_MouseHover(sender As Object, e As System.EventArgs) Handles lblpreciop3.MouseHover
        Lomuestraaqui(3)
    End Sub

    Private Sub lblpreciop4_MouseHover(sender As Object, e As System.EventArgs) Handles lblpreciop4.MouseHover
        Lomuestraaqui(4)
    End Sub

    Private Sub lblpreciop5_MouseHover(sender As Object, e As System.EventArgs) Handles lblpreciop5.MouseHover
        Lomuestraaqui(5)
    End Sub


    Private Sub cmbivacompra_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbivacompra.KeyPress
        ' Enter moves on to the currency combo.
        If e.KeyChar = Chr(13) Then cmbtipomenda.Focus()
    End Sub


    Private Sub cmbivacompra_SelectedIndexChanged_1(sender As Object, e As System.EventArgs) Handles cmbivacompra.SelectedIndexChanged
        ' The formula is reapplied only for changes the user makes while the combo has focus.
        If cmbivacompra.Focused Then AplicarFormula()
    End Sub

    Private Sub ToolStripButton3_Click_1(sender As Object, e As System.EventArgs) Handles ToolStripButton3.Click
        ' Nothing is printed when the product grid is empty. Mode 1 is the one used for this grid.
        If DbProductos.Rows.Count = 0 Then Return
        Imprimirtodos(1, True)
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton4.Click
        ' Mode 0 is used for the purchase list grid, and only when that grid has rows.
        If Dbcompra.Rows.Count = 0 Then Return
        Imprimirtodos(0, True)
    End Sub

    Private Sub ToolStripButton5_Click_1(sender As Object, e As System.EventArgs) Handles ToolStripButton5.Click
        If DbProductos.Rows.Count = 0 Then Return
        ' HrespA is cleared before calling Seguro, so a True left over from an earlier check
        ' cannot let this export through. The export continues only if Seguro sets the flag to
        ' True.
        HrespA = False
        Seguro(15, "Exportar datos de compras")
        If HrespA = False Then Return
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Title = "Exportar Productos en Compra Actual"
        ' Both filter entries lead to the same call with vbTab as the separator. The choice only
        ' affects the file name's extension.
        SaveFileDialog1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Exports the product grid under a title built from the document number and date
                ' labels, with an empty footer. A False return shows an error; exceptions from the
                ' dialog or the export are caught and shown below.
                If ModMain.ExportarReporteS(DbProductos, "Productos Incluidos en Documento " + lblfact1.Text + " de fecha " + lblfecha1.Text, SaveFileDialog1.FileName, "", vbTab, False) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, SaveFileDialog1.Title)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Exportar Productos en Compra Actual")
        End Try
    End Sub

    Private Sub ExportarElListadoDeComprasToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ExportarElListadoDeComprasToolStripMenuItem.Click
        If Dbcompra.Rows.Count = 0 Then Return
        HrespA = False
        ' Same confirmation step as the product export, with an empty caption.
        Seguro(15, "")
        If HrespA = False Then Return
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Title = "Exportar Todas las compras"
        SaveFileDialog1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The footer puts "Totales" in the first field and, after 16 tabs, lbtotalg's text
                ' in the seventeenth. The title joins cmbmoving's text with both picker dates.
                If ModMain.ExportarReporteS(Dbcompra, "Listado Historico de Compras " + cmbmoving.Text + ",desde " + date1.Value + " hasta " + date2.Value, SaveFileDialog1.FileName, "Totales" + StrDup(16, vbTab) + lbtotalg.Text, vbTab, False) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, SaveFileDialog1.Title)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Exportar Todas las compras")
        End Try
    End Sub
End Class
