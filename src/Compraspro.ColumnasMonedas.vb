' Builds the purchase form's product grid columns and moves keyboard focus between entry fields
' when Enter is pressed. It switches which set of sale-price inputs can be edited and shows those
' prices converted into the currency selected by lblmonedasem. Hovering a converted price shows a
' tooltip with that price with or without tax. Menu and toolbar handlers pass on to deletecompras,
' imprimirtodos and ExportarReporteS. The two export handlers first reset HrespA, then call
' Seguro, and open a save dialog only if HrespA came back True.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the 55 columns of db3 exactly once. Each Columns.Add call here uses the (name,
    ''' header) overload, so every column's Name is its index as text ("0" to "54"). The currency
    ''' and tax headers take the values of Mone and IVApais at the moment of the first build.
    ''' </summary>
    Friend Sub LocalColumns()
        ' A grid with two or more columns is taken as already built, so repeated calls keep the
        ' existing columns and rows and do not re-read Mone or IVApais.
        If db3.ColumnCount > 1 Then
            Exit Sub
        End If
        ' Only a grid with zero or one column reaches this line, and clearing it makes the new
        ' columns start at index 0.
        db3.Columns.Clear()
        db3.Columns.Add(0, "Encl")
        db3.Columns.Add(1, "Cantidad")
        db3.Columns.Add(2, "Codigo")
        db3.Columns.Add(3, "Detalle")
        db3.Columns.Add(4, "Costo " + Mone.ToString)
        db3.Columns.Add(5, "Sub Total " + Mone.ToString)
        db3.Columns.Add(6, "Costo Full " + Mone.ToString)
        db3.Columns.Add(7, "Costo *")
        db3.Columns.Add(8, "Sub Total *")
        db3.Columns.Add(9, "Costo Full *")
        db3.Columns.Add(10, "Precio 1 ")
        db3.Columns.Add(11, "Porc 1 % ")
        db3.Columns.Add(12, "Precio 2 ")
        db3.Columns.Add(13, "Porc 2 % ")
        db3.Columns.Add(14, "Precio 3 ")
        db3.Columns.Add(15, "Porc 3 % ")
        db3.Columns.Add(16, "Precio 4 ")
        db3.Columns.Add(17, "Porc 4 % ")
        db3.Columns.Add(18, "Precio 5 ")
        db3.Columns.Add(19, "Porc 5 %")
        db3.Columns.Add(20, "Moneda")
        db3.Columns.Add(21, "Cambio")
        db3.Columns.Add(22, "Desc %+")
        db3.Columns.Add(23, IVApais.ToString + " Compra")
        db3.Columns.Add(24, "Fecha")
        db3.Columns.Add(25, "Factura")
        db3.Columns.Add(26, "ID Proveedor")
        db3.Columns.Add(27, "Otros")
        db3.Columns.Add(28, "Existencia")
        db3.Columns.Add(29, "Dep. 1")
        db3.Columns.Add(30, "Dep. 2")
        db3.Columns.Add(31, "Dep. 3")
        db3.Columns.Add(32, "Sucursal")
        db3.Columns.Add(33, IVApais.ToString + " Venta")
        db3.Columns.Add(34, "Presen")
        db3.Columns.Add(35, "U. Derivada")
        db3.Columns.Add(36, "No Aplica")
        db3.Columns.Add(37, "Lote")
        db3.Columns.Add(38, "Vence")
        db3.Columns.Add(39, "Talla")
        db3.Columns.Add(40, "Color")
        db3.Columns.Add(41, "Precio Lote *")
        db3.Columns.Add(42, "Departamento")
        db3.Columns.Add(43, "Sub Departamento")
        ' Columns 22, 44, 45 and 46 all have the header "Desc %+", so code must find them by index
        ' or name, not by header text.
        db3.Columns.Add(44, "Desc %+")
        db3.Columns.Add(45, "Desc %+")
        db3.Columns.Add(46, "Desc %+")
        db3.Columns.Add(47, "Referencia")
        db3.Columns.Add(48, "Dep. 4")
        db3.Columns.Add(49, "Dep. 5")
        db3.Columns.Add(50, "Dep. 6")
        db3.Columns.Add(51, "Dep. 7")
        db3.Columns.Add(52, "Dep. 8")
        db3.Columns.Add(53, "Dep. 9")
        db3.Columns.Add(54, "Dep. 10")
        ' Only the numeric columns are right-aligned; text columns such as Moneda, Fecha, Factura,
        ' Lote and Referencia keep the default alignment.
        db3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(41).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(44).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(45).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(46).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(48).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(49).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(50).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(51).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(52).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(53).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db3.Columns(54).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Column 0 is hidden but still present, so every other column keeps its index.
        db3.Columns(0).Visible = False
    End Sub

    Private Sub txtlote_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtlote.KeyPress
        If e.KeyChar = ChrW(13) Then
            datelote.Focus()
        End If
    End Sub
    Private Sub datelote_GotFocus(sender As Object, e As System.EventArgs) Handles datelote.GotFocus
        If datelote.Enabled Then datelote.BackColor = Color.LightGreen
    End Sub

    Private Sub datelote_LostFocus(sender As Object, e As System.EventArgs) Handles datelote.LostFocus
        If datelote.Enabled Then datelote.BackColor = System.Drawing.SystemColors.Window
    End Sub
    ''' <summary>
    ''' Enter moves focus to cmbpricelote. When chktyc is checked and grptyc is enabled, the empty
    ''' branch runs instead and focus stays on the date.
    ''' </summary>
    Private Sub datelote_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles datelote.KeyPress
        If e.KeyChar = ChrW(13) Then
            If chktyc.CheckState = CheckState.Checked And grptyc.Enabled = True Then

            Else
                cmbpricelote.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each deletion menu item passes its own mode number to deletecompras: 1 here, 0 and 2 below.
    ''' The success message appears only when deletecompras returns True.
    ''' </summary>
    Private Sub EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Click
        If deletecompras(1) Then MsgBox("¡Compra eliminada Satisfactoriamente!", vbExclamation, "Eliminar Compra")
    End Sub

    Private Sub EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Click
        If deletecompras(0) Then MsgBox("¡Compra eliminada Satisfactoriamente!", vbExclamation, "Eliminar Compra")
    End Sub

    Private Sub EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Click
        If deletecompras(2) Then MsgBox("¡Compra eliminada Satisfactoriamente!", MsgBoxStyle.Information, "Eliminar Compra")
    End Sub

    ''' <summary>
    ''' Runs the same code as the tlnueva button by raising its click.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        tlnueva.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter goes to the first box of whichever set siloca left editable: the price box or the
    ''' percentage box.
    ''' </summary>
    Private Sub cmbmelocambia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmelocambia.KeyPress
        If e.KeyChar = ChrW(13) Then
            If txtprecio1.ReadOnly = False Then
                txtprecio1.Focus()
            Else
                txtpr1.Focus()
            End If
        End If

    End Sub

    Private Sub cmbmelocambia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmelocambia.SelectedIndexChanged
        ' Only changes made while the user has the combo focused call siloca, so selections
        ' changed in code do not switch the inputs or recompute prices.
        If cmbmelocambia.Focused = False Then Exit Sub
        siloca()
    End Sub
    ''' <summary>
    ''' Makes the percentage boxes editable and the price boxes read-only only when the combo text
    ''' matches this exact phrase. Any other text, including an empty one, does the reverse. The
    ''' lock and the price recalculation then run after the switch.
    ''' </summary>
    Sub siloca()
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

        ' Runs after the switch, so any restriction applied by LockbyRestriccion overrides the
        ' ReadOnly states just set.
        If KeepLock = True Then LockbyRestriccion()

        CalculoPreciosVenta()

    End Sub
    ''' <summary>
    ''' Picks a currency from the number in lblmonedasem: 1 gives Monex1, 2 gives Monex2, and
    ''' anything else gives Mone, including text that Val reads as 0. The chosen currency then
    ''' labels one group of fields and Mone labels the rest. Each of the five sale prices is
    ''' converted with that currency's internal rate.
    ''' </summary>
    Sub CalcularVmonedas()
        Dim TCOK As Integer = CInt(Val(lblmonedasem.Text))
        Dim mon As String = Mone.ToString
        Dim monD As String = Mone.ToString
        If TCOK = 1 Then
            mon = Monex1.ToString
        ElseIf TCOK = 2 Then
            mon = Monex2.ToString
        End If
        ' These labels show the selected currency; the Label71, Label73, Label153 and Label181 to
        ' Label186 group always shows Mone.
        lblmoneor.Text = mon
        Label136.Text = mon
        lblmoneoficial.Text = mon
        Label71.Text = Mone.ToString
        Label73.Text = Mone.ToString
        Label153.Text = Mone.ToString

        Label179.Text = mon
        Label99.Text = mon
        Label141.Text = mon
        Label142.Text = mon
        Label169.Text = mon

        Label181.Text = Mone.ToString
        Label186.Text = Mone.ToString
        Label185.Text = Mone.ToString
        Label184.Text = Mone.ToString

        Label183.Text = Mone.ToString
        ' Each converted price stays 0 when its price box is not numeric, so the matching label
        ' then shows a formatted zero.
        Dim dambi As Double
        If IsNumeric(txtprecio1.Text) Then dambi = PriceInDifMoneyUPS(CDbl(txtprecio1.Text), ModMain.DevMonedaValorcambioInternaDBL(ModMain.DevMonedaSTR(TCOK)))
        Dim dambi2 As Double
        If IsNumeric(txtprecio2.Text) Then dambi2 = PriceInDifMoneyUPS(CDbl(txtprecio2.Text), ModMain.DevMonedaValorcambioInternaDBL(ModMain.DevMonedaSTR(TCOK)))

        Dim dambi3 As Double
        If IsNumeric(txtprecio3.Text) Then dambi3 = PriceInDifMoneyUPS(CDbl(txtprecio3.Text), ModMain.DevMonedaValorcambioInternaDBL(ModMain.DevMonedaSTR(TCOK)))

        Dim dambi4 As Double
        If IsNumeric(txtprecio4.Text) Then dambi4 = PriceInDifMoneyUPS(CDbl(txtprecio4.Text), ModMain.DevMonedaValorcambioInternaDBL(ModMain.DevMonedaSTR(TCOK)))

        Dim dambi5 As Double
        If IsNumeric(txtprecio5.Text) Then dambi5 = PriceInDifMoneyUPS(CDbl(txtprecio5.Text), ModMain.DevMonedaValorcambioInternaDBL(ModMain.DevMonedaSTR(TCOK)))

        lblpreciop1.Text = My_Formati(dambi, decTot, 1)
        lblpreciop2.Text = My_Formati(dambi2, decTot, 1)
        lblpreciop3.Text = My_Formati(dambi3, decTot, 1)
        lblpreciop4.Text = My_Formati(dambi4, decTot, 1)
        lblpreciop5.Text = My_Formati(dambi5, decTot, 1)

        ' When the purchase is in the base currency but another currency is selected, and no
        ' exchange rate has been entered yet (zero), the internal rate of the selected currency
        ' fills lbltscambio and the label says so.
        If cmbtipomenda.Text = Mone.ToString And Not mon = Mone.ToString Then
            If CDbl(lbltscambio.Text) = 0 Then
                lbltscambio.Text = My_Formati(ModMain.DevMonedaValorcambioInternaDBL(mon), decTot, 1)
                Label159.Text = "Valor de tasa de Interna"

            End If
        End If
    End Sub
    Private Sub lblpreciop1_MouseHover(sender As Object, e As EventArgs) Handles lblpreciop1.MouseHover
        Lomuestraaqui(1)
    End Sub
    Private Sub lblpreciop2_MouseHover(sender As Object, e As EventArgs) Handles lblpreciop2.MouseHover
        Lomuestraaqui(2)
    End Sub
    Private Sub lblpreciop3_MouseHover(sender As Object, e As EventArgs) Handles lblpreciop3.MouseHover
        Lomuestraaqui(3)
    End Sub
    Private Sub lblpreciop4_MouseHover(sender As Object, e As EventArgs) Handles lblpreciop4.MouseHover
        Lomuestraaqui(4)
    End Sub
    Private Sub lblpreciop5_MouseHover(sender As Object, e As EventArgs) Handles lblpreciop5.MouseHover
        Lomuestraaqui(5)
    End Sub
    ''' <summary>
    ''' Sets the tooltip on converted price label ilo (1 to 5) to the same price with tax removed or
    ''' added. Any other ilo leaves lbl as a new, unattached Label with PVsiva at 0, so no tooltip
    ''' is set.
    ''' </summary>
    Sub Lomuestraaqui(ByVal ilo As Integer)
        Dim msgrrtx As String = ""
        Dim vlue As Double = 0
        Dim PVsiva As Double = 0
        Dim msgtt As String = ""
        Dim lbl As New Label
        If ilo = 1 Then
            ' A label whose text is not numeric leaves PVsiva at 0, which also skips the tooltip.
            If IsNumeric(lblpreciop1.Text) Then PVsiva = CDbl(lblpreciop1.Text)
            lbl = lblpreciop1
        ElseIf ilo = 2 Then
            If IsNumeric(lblpreciop2.Text) Then PVsiva = CDbl(lblpreciop2.Text)
            lbl = lblpreciop2
        ElseIf ilo = 3 Then
            If IsNumeric(lblpreciop3.Text) Then PVsiva = CDbl(lblpreciop3.Text)
            lbl = lblpreciop3
        ElseIf ilo = 4 Then
            If IsNumeric(lblpreciop4.Text) Then PVsiva = CDbl(lblpreciop4.Text)
            lbl = lblpreciop4
        ElseIf ilo = 5 Then
            If IsNumeric(lblpreciop5.Text) Then PVsiva = CDbl(lblpreciop5.Text)
            lbl = lblpreciop5

        End If
        ' When yesIva is set, the shown price is divided by the tax multiplier. For example, 113
        ' with a rate of 13 gives 113 / 1.13 = 100.
        If yesIva Then
            msgtt = " Precio de Venta sin " + IVApais.ToString

            ' The rate from txteiva1 becomes a multiplier by writing it as "00.00" and putting
            ' "1." in front. For example, 13 gives "1.13" and 7.5 gives "1.075". Removing the
            ' decimal separator, comma or dot, leaves the digits "1300", and Val reads "1.1300"
            ' as 1.13. This holds only for rates from 0 to 99.99.
            vlue = CDbl(My_Formati(PVsiva / Val("1." & Replace(Replace(Format(CDbl(txteiva1.Text), "00.00"), ",", ""), ".", "")), decTot, 0))
            msgrrtx = Mone.ToString & " " & CStr(vlue)
        Else

            ' Otherwise the price is multiplied by the tax multiplier. For example, 100 with a
            ' rate of 13 gives 100 * 1.13 = 113.
            msgtt = " Precio de Venta con " + IVApais.ToString
            vlue = CDbl(My_Formati(PVsiva * Val("1." & Replace(Replace(Format(CDbl(txteiva1.Text), "00.00"), ",", ""), ".", "")), decTot, 0))
            msgrrtx = Mone.ToString & " " & CStr(vlue)

        End If
        ' ToolTipTitle and ToolTipIcon belong to the tpl1 component as a whole, not to each label,
        ' so they are set again on every hover to match the label just shown.
        If PVsiva > 0 Then
            tpl1.SetToolTip(lbl, msgrrtx)
            tpl1.ToolTipTitle = msgtt
            tpl1.ToolTipIcon = ToolTipIcon.Info
        End If

    End Sub
    Private Sub cmbivacompra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbivacompra.KeyPress
        If e.KeyChar = ChrW(13) Then
            cmbtipomenda.Focus()
        End If
    End Sub
    Private Sub cmbivacompra_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cmbivacompra.SelectedIndexChanged
        ' Only a change the user makes while the combo has focus recalculates through
        ' AplicarFormula.
        If cmbivacompra.Focused Then AplicarFormula()

    End Sub

    ''' <summary>
    ''' Prints the current purchase's product grid in mode 1, and does nothing when the grid is
    ''' empty.
    ''' </summary>
    Private Sub ToolStripButton3_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If db3.Rows.Count = 0 Then Exit Sub
        imprimirtodos(1, True)
    End Sub

    ''' <summary>
    ''' Prints the purchase list grid in mode 0, and does nothing when the list is empty.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        imprimirtodos(0, True)
    End Sub

    Private Sub ToolStripButton5_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton5.Click

        If db3.Rows.Count = 0 Then Exit Sub

        ' HrespA is reset first, so a True left over from an earlier confirmation cannot skip
        ' Seguro. The export goes on only if Seguro sets it True.
        HrespA = False
        Seguro(15, "Exportar datos de compras")
        If HrespA = False Then Exit Sub

        Dim sfd As New SaveFileDialog
        sfd.Title = "Exportar Productos en Compra Actual"

        ' Both filter choices are written with a tab delimiter (ChrW(9)), so the .xls choice also
        ' produces tab-separated text under that extension.
        sfd.Filter = "Archivo de Excel (*.xls) |*.xls| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The report title is built from the document number in lblfact1 and the date in
                ' lblfecha1.
                If ExportarReporteS(db3, "Productos Incluidos en Documento " + lblfact1.Text + " de fecha " + lblfecha1.Text, sfd.FileName, "", ChrW(9), False) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, sfd.Title)
                End If

            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Exports every row of Dbcompra after the same HrespA and Seguro confirmation, here called
    ''' with an empty description.
    ''' </summary>
    Private Sub ExportarElListadoDeComprasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarElListadoDeComprasToolStripMenuItem.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub


        HrespA = False
        Seguro(15, "")
        If HrespA = False Then Exit Sub


        Dim sfd As New SaveFileDialog
        sfd.Title = "Exportar Todas las compras"

        sfd.Filter = "Archivo de Excel (*.xls) |*.xls| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The title joins date1 and date2 with their default date-to-text conversion. The
                ' footer puts "Totales" and then 16 tabs before lbtotalg, so the grand total lands
                ' in the seventeenth tab-separated field (index 16) of that line.
                If ExportarReporteS(Dbcompra, "Listado Historico de Compras " + cmbmoving.Text + ",desde " & date1.Value & " hasta " & date2.Value, sfd.FileName, "Totales" + StrDup(16, ChrW(9)) + lbtotalg.Text, ChrW(9), False) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, sfd.Title)
                End If

            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
End Class
