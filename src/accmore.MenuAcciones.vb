' Runs a bulk product-editing screen. Menu choices load or filter the product grid dbchargue, or
' arm one bulk action, and tlapplic then writes each checked grid row back to the productos table.
' Each action handler leaves the grid rows alone and calls limpiarLocal. It then stores the action
' name in lblqueencontre, unlocks txtfilt1 when the action needs a typed value, and enables
' tlcheck. tlapplic only runs when lblresultado reads Ok; it takes a backup and then either calls
' EliminarOciosos or issues one UPDATE per checked row. Column 0 of the grid drives both the
' cell-click handler, which passes the row to accione through the slrow field, and the row
' selection in the write loop.
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Arms the discount-percentage action, which takes one typed percentage in txtfilt1.
    ''' </summary>
    Private Sub DefinirUnPorcentajeDeDescuentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirUnPorcentajeDeDescuentoToolStripMenuItem.Click
        Dim dblnochargue As DataGridView = Me.dbchargue
        ' With no rows loaded there is nothing to act on, so the handler returns and the previous
        ' state, including tlcheck, is left as it was.
        If dblnochargue.RowCount = 0 Then Exit Sub
        ' limpiarLocal runs before this action's settings are written, so the fields set below
        ' come after whatever it resets.
        Call limpiarLocal()
        ' Handlers of this kind differ mainly in the string stored here, so this exact text is
        ' what carries the chosen action forward; changing its spelling changes the selection.
        lblqueencontre.Text = "Descuento PP"
        ' Unlocked so the percentage can be typed; the actions that need no value, such as the tax
        ' ones, skip this step.
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Descuento"
        ' txtfilt2 is locked because this action takes a single value.
        txtfilt2.ReadOnly = True
        txtfilt1.Focus()

        ' Enabling tlcheck lets the user move on. tlapplic disables it again when it writes, so
        ' every run needs a fresh menu choice.
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Only clicks in column 0 act. That is the same column tlapplic reads to decide which rows to
    ''' write.
    ''' </summary>
    Private Sub dbchargue_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dbchargue.CellContentClick
        Dim lldbcart As DataGridView = Me.dbchargue
        Dim dx As Integer

        ' Guard for an empty grid, where CurrentRow would be Nothing.
        If lldbcart.Rows.Count = 0 Then Exit Sub

        ' slrow is a form field, so the row index stays available after this handler returns. It
        ' is taken from CurrentRow rather than from the event arguments.
        slrow = lldbcart.CurrentRow.Index

        dx = lldbcart.CurrentCell.ColumnIndex
        ' Clicks in any other column are ignored.
        If dx <> 0 Then Exit Sub

        accione(slrow)
    End Sub

    ''' <summary>
    ''' Same setup as the discount action, but it arms the commission percentage.
    ''' </summary>
    Private Sub DefinirUnPorcentajeDeComisiónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirUnPorcentajeDeComisiónToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Comisiones PP"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Comisión"
        txtfilt2.ReadOnly = True
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the full listing. Unlike the action items it needs no rows already present, and it
    ''' empties the grid before calling Linkdeacciones in the all-products mode.
    ''' </summary>
    Private Sub TodosLosProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodosLosProductosToolStripMenuItem.Click
        ' lblavise records which listing was asked for; the Extras items below store other values
        ' here.
        lblavise.Text = "Todos"
        Call limpiarLocal()
        ' Cleared so no rows from an earlier listing remain when Linkdeacciones runs.
        dbchargue.Rows.Clear()
        ' The integer 0 is converted implicitly, so the label holds the text "0".
        lbliddepart.Text = 0

        Call Linkdeacciones("Todos los productos")
    End Sub

    ''' <summary>
    ''' Tax actions need no typed value, so txtfilt1 stays as limpiarLocal leaves it. The tax code
    ''' travels only in the key text, here EX.
    ''' </summary>
    Private Sub DefinirTodosAExentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAExentoToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Impuestos EX"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' IVA1 variant of the no-input tax action, key I1.
    ''' </summary>
    Private Sub DefinirTodosAIVA1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA1ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Impuestos I1"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' IVA2 variant; only the key I2 differs.
    ''' </summary>
    Private Sub DefinirTodosAIVA2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA2ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Impuestos I2"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' IVA3 variant, key I3.
    ''' </summary>
    Private Sub DefinirTodosAIVA3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosAIVA3ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Impuestos I3"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Percentage increase on all sale prices. Unlike the discount and commission actions, this
    ''' group unlocks txtfilt1 but does not touch txtfilt2.
    ''' </summary>
    Private Sub PorcentajeSobrePreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorcentajeSobrePreciosDeVentaToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Todos PVP"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Increase applied to the invoice cost rather than to the sale prices; it shares its prompt
    ''' with the price increases.
    ''' </summary>
    Private Sub AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Costo Factura"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Increase limited to sale price 1. The handlers for prices 2 to 5 that follow differ only in
    ''' the digit of the key.
    ''' </summary>
    Private Sub AumentarPorcentajeSobrePrecioDeVenta1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta1ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 1"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta2ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 2"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta3ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 3"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta4ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 4"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub AumentarPorcentajeSobrePrecioDeVenta5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentarPorcentajeSobrePrecioDeVenta5ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Aumentar % Precio 5"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de aumento"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Decrease counterpart of the all-prices increase: same setup, with a key starting with
    ''' Disminuir.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Todos PVP"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Decrease applied to the invoice cost.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Costo Factura"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Decrease on price 1; ToolStripMenuItem6 to 9 cover prices 2 to 5 in the same way.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 1"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 2"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 3"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 4"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Disminuir % Precio 5"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Disminución"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Fixed-value actions: txtfilt1 takes an absolute amount rather than a percentage, as the
    ''' prompt asks for the price to set.
    ''' </summary>
    Private Sub DefinirTodosLosPreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTodosLosPreciosDeVentaToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Todos los PVP"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets only sale price 1 to the typed amount. ToolStripMenuItem10 to 13 do the same for prices
    ''' 2 to 5.
    ''' </summary>
    Private Sub DefinirSoloElPrecioDeVenta1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirSoloElPrecioDeVenta1ToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 1"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the invoice cost; its prompt asks for a cost instead of a price.
    ''' </summary>
    Private Sub DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Costo Factura"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Costo a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 2"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 3"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 4"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Establecer Precio Venta 5"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#.##"
        lblaa1.Text = "Escriba el Precio a establecer"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Currency actions A, B and C take no typed value; the letter in the key is the only
    ''' difference between them.
    ''' </summary>
    Private Sub mnudefine1_Click(sender As Object, e As EventArgs) Handles mnudefine1.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Define Moneda A"
        tlcheck.Enabled = True
    End Sub

    Private Sub mnudefine2_Click(sender As Object, e As EventArgs) Handles mnudefine2.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Define Moneda B"
        tlcheck.Enabled = True
    End Sub

    Private Sub mnudefine3_Click(sender As Object, e As EventArgs) Handles mnudefine3.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Define Moneda C"
        tlcheck.Enabled = True
    End Sub

    Private Sub dbchargue_DoubleClick(sender As Object, e As EventArgs) Handles dbchargue.DoubleClick
    End Sub

    ''' <summary>
    ''' Arms the out-of-stock threshold action. The typed quantity is the minimum the action
    ''' considers, and txtfilt2 stays locked.
    ''' </summary>
    Private Sub DefinirUnMontoMínimoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirUnMontoMínimoToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Define EXT Agotada"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "#"
        lblaa1.Text = "Escriba la cantidad minima para considerar"
        txtfilt2.ReadOnly = True
        txtfilt1.Focus()

        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Profit-percentage actions for prices 1 to 5 (ToolStripMenuItem14 to 18); the typed value is
    ''' the margin for that price.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 1"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 2"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Rounding action for the sale prices. It needs no typed value, and its key text is kept
    ''' exactly as written.
    ''' </summary>
    Private Sub AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Quitar Decimeles PVP"
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 3"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 4"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Definir % Gana Precio 5"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de ganancia"
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Prepares a keyword search: the grid is emptied, txtfilt1 is cleared and unlocked, and the
    ''' prompt asks for a word followed by Enter. tlcheck is not enabled here.
    ''' </summary>
    Private Sub ExtrasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtrasToolStripMenuItem.Click
        ' lblavise takes the text of GarantiaCampo, which tells this search apart from the Extras
        ' one below.
        lblavise.Text = GarantiaCampo.ToString
        Call limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()
    End Sub

    ''' <summary>
    ''' Same keyword setup, with lblavise set to the literal Extras.
    ''' </summary>
    Private Sub ExtrasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExtrasToolStripMenuItem1.Click
        lblavise.Text = "Extras"
        Call limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()
    End Sub

    ''' <summary>
    ''' Arms the outgoing-cost adjustment; no typed value.
    ''' </summary>
    Private Sub AqToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AqToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "AjustarCostoSalida"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Arms the correction of profit percentages across all prices; no typed value.
    ''' </summary>
    Private Sub CorregirErroresEnElDeGananciaTodosLosPreciosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CorregirErroresEnElDeGananciaTodosLosPreciosToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Corregir % Gana Todos"
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Direct-cost percentage: a single value, with txtfilt2 locked.
    ''' </summary>
    Private Sub DefinirDeCostoDirectoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirDeCostoDirectoToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Costo Directo"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Costo Directo"
        txtfilt2.ReadOnly = True
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Indirect-cost percentage, set up the same way as the direct one.
    ''' </summary>
    Private Sub DefinirDeCostoIndirectoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirDeCostoIndirectoToolStripMenuItem.Click
        Dim dbchargue As DataGridView = Me.dbchargue
        If dbchargue.RowCount = 0 Then Exit Sub
        Call limpiarLocal()
        lblqueencontre.Text = "Costo Indirecto"
        txtfilt1.ReadOnly = False
        lblaa1.Text = "%"
        lblaa1.Text = "Escriba el porcentaje de Costo Indirecto"
        txtfilt2.ReadOnly = True
        txtfilt1.Focus()
        tlcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' The filter items only record the mode in tlfiltro and call limpiarLocal; none of them
    ''' reloads or empties the grid.
    ''' </summary>
    Private Sub NoFiltrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoFiltrarToolStripMenuItem.Click
        tlfiltro.Text = "Sin Filtrar"
        Call limpiarLocal()
    End Sub

    Private Sub FiltrarPorAgotadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FiltrarPorAgotadosToolStripMenuItem.Click
        tlfiltro.Text = "Agotados"
        Call limpiarLocal()
    End Sub

    Private Sub FiltrarPorExistenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FiltrarPorExistenciaToolStripMenuItem.Click
        tlfiltro.Text = "Con Existencias"
        Call limpiarLocal()
    End Sub

    ''' <summary>
    ''' Writes the checked grid rows to the database. It is gated on lblresultado, always takes a
    ''' backup first, and reports how many rows succeeded.
    ''' </summary>
    Private Sub tlapplic_Click(sender As Object, e As EventArgs) Handles tlapplic.Click
        ' lblresultado must read exactly Ok. Any other text, including the "..>" and "..." states
        ' this method itself sets, makes the click do nothing.
        If lblresultado.Text <> "Ok" Then Exit Sub

        ' The irreversibility warning appears once. After the flag is set, later runs go straight
        ' to the backup.
        If notificadoCambiosBackup = False Then
            Call MessageBox.Show("¡Estos cambios requieren una copia de seguridad antes de continuar, ya que no son reversibles!",
            "Cambios irreversibles en proceso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            notificadoCambiosBackup = True
        End If

        ' A backup is taken on every run, before either branch below. Its name joins RifEmpresa, a
        ' fixed tag and the first three characters of the time text with colons removed. At
        ' 14:35:20 in a 24-hour format this gives 143, so runs within the same ten minutes produce
        ' the same name.
        Call MakeAccionBackup("", DBGlobal, RifEmpresa.ToString & "ANTES-EDIT-AVANCE-INVENT-at-time-" & Strings.Left(Replace(TimeOfDay, ":", ""), 3))
        ' Blocks the UI thread for 400 ms after the backup call and before any row is changed.
        System.Threading.Thread.Sleep(400)

        ' When sliminarproduct is set, EliminarOciosos replaces the update loop entirely. The
        ' method then returns without disabling or re-enabling any controls below.
        If sliminarproduct Then
            Call EliminarOciosos()
            Exit Sub
        End If

        Dim sqlcambio As String
        ' TipTon stays True for the whole write and is reset only near the end of this method.
        TipTon = True

        ' These controls are disabled for the duration of the loop. tlypanel and chktodos are
        ' re-enabled at the end, but tlapplic and tlcheck stay disabled until another action is
        ' armed.
        tlypanel.Enabled = False
        lblresultado.Text = "..>"
        tlapplic.Enabled = False
        tlcheck.Enabled = False
        sliminarproduct = False
        chktodos.Enabled = False

        ' linea counts the rows whose UPDATE CrearVarios reported as successful, and it decides
        ' the final message.
        Dim linea As Integer = 0
        Dim i As Integer

        ' The bar's maximum is the full row count, but it advances only for checked rows; that is
        ' why it is forced to the maximum after the loop.
        pb1.Value = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0

        ' The Try encloses the whole loop, so the first exception, such as CDbl failing on a
        ' non-numeric cell, shows its message and stops the remaining rows. Rows already written
        ' stay written, and linea keeps their count.
        Try
        For i = 0 To dbchargue.RowCount - 1
            ' The value in column 0 is evaluated as a Boolean. Unchecked rows are neither written
            ' nor counted on the progress bar.
            If dbchargue.Rows(i).Cells(0).Value Then
                ' Builds one UPDATE per row from fixed column positions. Column 1 is the pcode
                ' key, column 2 the upper-cased description, and columns 3 and 4 are mapped
                ' through DevMonedaID and DevTaxNameINT. Columns 5 to 18 are costs, prices and
                ' percentages, 19 and 20 are text, and column 25 feeds both pcostosalen and
                ' pchistoric. Text goes through MySqlHelper.EscapeString. Columns 5 to 21 use CDbl
                ' with the comma replaced by a dot, so 12,5 under a comma-decimal culture becomes
                ' 12.5; columns 22 to 25 use PrepararMontosDBLparaDB instead.
                sqlcambio = "UPDATE productos SET pdescribe='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(dbchargue.Rows(i).Cells(2).Value).ToUpper) &
                    "',pmoneydif=" & DevMonedaID(CStr(dbchargue.Rows(i).Cells(3).Value)) &
                    ",piva=" & ModMain.DevTaxNameINT(CStr(dbchargue.Rows(i).Cells(4).Value)) &
                    ",pcostoreal=" & Replace(CDbl(dbchargue.Rows(i).Cells(5).Value), ",", ".") &
                    ",pgastos=" & Replace(CDbl(dbchargue.Rows(i).Cells(6).Value), ",", ".") &
                    ",pdesc1=" & Replace(CDbl(dbchargue.Rows(i).Cells(7).Value), ",", ".") &
                    ",pcosto=" & Replace(CDbl(dbchargue.Rows(i).Cells(8).Value), ",", ".") &
                    ",pventa1=" & Replace(CDbl(dbchargue.Rows(i).Cells(9).Value), ",", ".") &
                    ",pporc1=" & Replace(CDbl(dbchargue.Rows(i).Cells(10).Value), ",", ".") &
                    ",pventa2=" & Replace(CDbl(dbchargue.Rows(i).Cells(11).Value), ",", ".") &
                    ",pporc2=" & Replace(CDbl(dbchargue.Rows(i).Cells(12).Value), ",", ".") &
                    ",pventa3=" & Replace(CDbl(dbchargue.Rows(i).Cells(13).Value), ",", ".") &
                    ",pporc3=" & Replace(CDbl(dbchargue.Rows(i).Cells(14).Value), ",", ".") &
                    ",pventa4=" & Replace(CDbl(dbchargue.Rows(i).Cells(15).Value), ",", ".") &
                    ",pporc4=" & Replace(CDbl(dbchargue.Rows(i).Cells(16).Value), ",", ".") &
                    ",pventa5=" & Replace(CDbl(dbchargue.Rows(i).Cells(17).Value), ",", ".") &
                    ",pporc5=" & Replace(CDbl(dbchargue.Rows(i).Cells(18).Value), ",", ".") &
                    ",pden='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(dbchargue.Rows(i).Cells(19).Value)) &
                    "',pmedida='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(dbchargue.Rows(i).Cells(20).Value)) &
                    "',pdescuenta='" & Replace(CDbl(dbchargue.Rows(i).Cells(21).Value), ",", ".") &
                    "',pcomision='" & PrepararMontosDBLparaDB(CDbl(dbchargue.Rows(i).Cells(22).Value)) &
                    "',pempaque='" & PrepararMontosDBLparaDB(CDbl(dbchargue.Rows(i).Cells(23).Value)) &
                    "',pagotado='" & PrepararMontosDBLparaDB(CDbl(dbchargue.Rows(i).Cells(24).Value)) &
                    "',pcostosalen=" & PrepararMontosDBLparaDB(CDbl(dbchargue.Rows(i).Cells(25).Value)) &
                    ",pchistoric=" & PrepararMontosDBLparaDB(CDbl(dbchargue.Rows(i).Cells(25).Value)) &
                    " where pcode ='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(dbchargue.Rows(i).Cells(1).Value)) & "';"
                ' CrearVarios runs the statement, and only a True result leads to the forwarding
                ' and counting below.
                If Module1.CrearVarios(sqlcambio, 1) Then
                    ' When SucurYes is 1, the same statement and product code are also passed to
                    ' EntornoSucursalPrepara with the arguments 2, 0 and False.
                    If ModMain.SucurYes = 1 Then Call EntornoSucursalPrepara(2, CStr(dbchargue.Rows(i).Cells(1).Value), sqlcambio, 0, False)
                    linea = linea + 1
                End If
                ' Advances for every checked row, whether or not its update succeeded.
                pb1.Value += 1
            End If
        Next
        Catch ex As Exception
            Call MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Proceso Fallido")
        End Try

        pb1.Value = pb1.Maximum

        ' Zero successes, including when no row was checked or the first row threw, produce the
        ' failure message. One or more successes produce the success message even if other rows
        ' failed.
        If linea = 0 Then
            Call MsgBox("¡No se pudo aplicar ninguno de los cambios solicitados!", MsgBoxStyle.Exclamation, "Proceso Fallido")
        Else
            Call MsgBox("¡Aplicados los cambios solicitados!", MsgBoxStyle.Information, "Proceso Satisfactorio")
        End If

        ' Moving lblresultado off Ok means a second click on tlapplic does nothing until that
        ' label reads Ok again.
        lblresultado.Text = "..."

        TipTon = False

        tlypanel.Enabled = True
        chktodos.Enabled = True

        ' The run ends with the same limpiarLocal reset that starts every action.
        Call limpiarLocal()
    End Sub

End Class
