' Reverses or restores the stock effect of a purchase and loads a saved purchase into the editing
' screen. Des_aplicarTe walks every row of the item grid db3. For each row it asks Stock to remove
' or add back product quantities and, where the lot columns are filled, lot quantities, then logs
' the movement through InformaAlModificarInventario. Selecting a purchase in Dbcompra records its
' row in slrow and passes it through laccion1 to MontarCompraVisual. That method fills the form,
' then enables or disables menu items according to the applied-state label. The remaining handlers
' keep the dates in step, write the purchase into lbcompras, reset the import fields and recompute
' direct and indirect costs.
Imports System.Net, System.IO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every row's product update succeeded. A row that fails is counted and
    ''' the loop goes on, so earlier rows stay changed either way. An exception stops the loop at
    ''' the failing row, shows Err.Number with the message and returns False.
    ''' </summary>
    Public Function Des_aplicarTe(Optional ByVal sopla As Short = 0) As Boolean
        'SOPLA.......La usamos para definir si queremos cancelar la compra o es un movimiento de anulacion
        Try

            ' Counts the rows whose product call returned False; those rows get no lot update and
            ' no inventory log entry.
            Dim ii As Integer


            ii = 0

            ' The bar's value is set to i, so it reaches at most Count - 1 before being reset to 0
            ' after the loop.
            pb1.Maximum = db3.Rows.Count


            For i As Integer = 0 To db3.Rows.Count - 1

                ' A sopla of 0 removes quantities and logs movement code 2. Any other value adds
                ' them back and logs code 0, with descriptions naming a credit-note cancellation.
                If sopla = 0 Then


                    Dim Fr As New Stock
                    '==============
                    ' Remover Cantidades del resumen X lote
                    '================
                    If Fr.Set_RemoveIrrelevantProductos(db3.Item(2, i).Value, db3.Item(1, i).Value, db3.Item(35, i).Value, db3.Item(6, i).Value, db3.Item(28, i).Value, db3.Item(29, i).Value, db3.Item(30, i).Value, db3.Item(31, i).Value, db3.Item(48, i).Value, db3.Item(49, i).Value, db3.Item(50, i).Value, db3.Item(51, i).Value, db3.Item(52, i).Value, db3.Item(53, i).Value, db3.Item(54, i).Value, "Anular Compra a: " & Microsoft.VisualBasic.Left(txtprov.Text, 30), txtnumfac.Text) Then

                        ' The lot update runs only when columns 37 and 38 are both non-empty. Its
                        ' return value is ignored, so a failed lot update does not count in ii.
                        If db3.Item(37, i).Value <> "" And db3.Item(38, i).Value <> "" Then

                            Fr.Set_RemoveIrrlevantLotes(db3.Item(2, i).Value, db3.Item(37, i).Value, db3.Item(38, i).Value, db3.Item(35, i).Value, db3.Item(41, i).Value, db3.Item(28, i).Value, db3.Item(29, i).Value, db3.Item(30, i).Value, db3.Item(31, i).Value, db3.Item(48, i).Value, db3.Item(49, i).Value, db3.Item(50, i).Value, db3.Item(51, i).Value, db3.Item(52, i).Value, db3.Item(53, i).Value, db3.Item(54, i).Value)


                        End If
                        If db3.Item(39, i).Value <> "" And db3.Item(40, i).Value <> "" Then
                        End If

                        ' The logged quantity is column 1 times column 35, e.g. 3 × 12 = 36. The
                        ' currency id comes from column 20. The supplier name is cut to 20
                        ' characters here but to 30 in the Stock description.
                        InformaAlModificarInventario(Main.LblFecaja.Text, 2, db3.Item(2, i).Value, db3.Item(3, i).Value, CDbl(db3.Item(1, i).Value) * CDbl(db3.Item(35, i).Value), db3.Item(10, i).Value, db3.Item(6, i).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Anulación de Compra # " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, Yosoy, False, DevMonedaID(db3.Item(20, i).Value))
                    Else
                        ' The product removal failed for this row, so it is only counted here.
                        ii = ii + 1
                    End If


                Else

                    Dim Fr As New Stock
                    '==============
                    ' SUMAR Cantidades del resumen X lote
                    '================

                    If Fr.Set_AddIrrelevantProductos(db3.Item(2, i).Value, db3.Item(1, i).Value, db3.Item(35, i).Value, db3.Item(6, i).Value, db3.Item(28, i).Value, db3.Item(29, i).Value, db3.Item(30, i).Value, db3.Item(31, i).Value, db3.Item(48, i).Value, db3.Item(49, i).Value, db3.Item(50, i).Value, db3.Item(51, i).Value, db3.Item(52, i).Value, db3.Item(53, i).Value, db3.Item(54, i).Value, "Anular Nota de Credito Anterior: " & Microsoft.VisualBasic.Left(txtprov.Text, 30), txtnumfac.Text) Then

                        If db3.Item(37, i).Value <> "" And db3.Item(38, i).Value <> "" Then

                            ' Mirrors the removal branch, with the same columns, order and lot
                            ' condition, but adds the quantities instead.
                            Fr.Set_AddIrrlevantLotes(db3.Item(2, i).Value, db3.Item(37, i).Value, db3.Item(38, i).Value, db3.Item(35, i).Value, db3.Item(41, i).Value, db3.Item(28, i).Value, db3.Item(29, i).Value, db3.Item(30, i).Value, db3.Item(31, i).Value, db3.Item(48, i).Value, db3.Item(49, i).Value, db3.Item(50, i).Value, db3.Item(51, i).Value, db3.Item(52, i).Value, db3.Item(53, i).Value, db3.Item(54, i).Value)


                        End If

                        ' Same quantity product and currency lookup as the removal branch, logged
                        ' as movement code 0.
                        InformaAlModificarInventario(Main.LblFecaja.Text, 0, db3.Item(2, i).Value, db3.Item(3, i).Value, CDbl(db3.Item(1, i).Value) * CDbl(db3.Item(35, i).Value), db3.Item(10, i).Value, db3.Item(6, i).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Anulación de Nota de Crédito # " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, Yosoy, False, DevMonedaID(db3.Item(20, i).Value))
                    Else
                        ii = ii + 1
                    End If

                End If


                pb1.Value = i

                ' Pauses 100 ms per row on the calling thread, so 50 rows take at least 5 seconds.
                Threading.Thread.Sleep(100)

            Next

            ' A single warning reports how many rows failed, and the whole call is reported as
            ' unsuccessful.
            If ii <> 0 Then
                pb1.Value = 0
                MsgBox("¡No se pudieron procesar " & ii & " producto(s) en el inventario!", MsgBoxStyle.Exclamation, "Compras")
                Return False
            End If


            pb1.Value = 0

            Return True

        Catch ex As Exception
            MsgBox(Err.Number & " " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Closes and disposes an open supplier form first, so ShowDialog is called on a freshly
    ''' created default instance. lblaccion is set to 1 before it is shown. Any exception is
    ''' swallowed silently.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            If FormIsOpenYet("proveedor") = True Then
                proveedor.Close()
                proveedor.Dispose()
            End If
            cmbtipodoc.Focus()
            proveedor.lblaccion.Text = 1
            proveedor.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Dbcompra_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dbcompra.KeyUp

        If Dbcompra.Rows.Count = 0 Then Exit Sub
        ' slrow is the row laccion1 reads, so it must be refreshed here and on click before Enter
        ' or double-click loads a purchase.
        slrow = Dbcompra.CurrentRow.Index

    End Sub

    Private Sub Dbcompra_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Dbcompra.KeyPress
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        If e.KeyChar = Chr(Keys.Enter) Then

            Call laccion1()

        End If
    End Sub

    Private Sub dbcompra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dbcompra.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        slrow = Dbcompra.CurrentRow.Index

    End Sub

    Private Sub dbcompra_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dbcompra.DoubleClick
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        Call laccion1()

    End Sub

    ''' <summary>
    ''' tlsalvar being enabled is treated as a purchase in progress, and loading another one is
    ''' refused. Otherwise column 5 of the selected row, upper-cased, is the code passed to
    ''' MontarCompraVisual.
    ''' </summary>
    Private Sub laccion1()
        If tlsalvar.Enabled = True Then
            MsgBox("¡Se esta ejecutando una compra en este momento!", MsgBoxStyle.Exclamation, "Compras")
        Else

            If MontarCompraVisual(Dbcompra.Item(5, slrow).Value.ToString.ToUpper) = False Then Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Returns False only when RellenarCompra fails. A missing item file still returns True, with
    ''' editing restricted. The return type is undeclared, so the result is an Object holding a
    ''' Boolean.
    ''' </summary>
    Public Function MontarCompraVisual(ncodelin As String)

        If RellenarCompra(ncodelin) = False Then
            Return False
        End If


        LlamaListas()
        chktipoprod.CheckState = CheckState.Checked
        Label56.Text = "Total Unidades"

        ' All three delete items start enabled here. The state checks below then turn off the ones
        ' that do not apply.
        tlkill.Enabled = True
        tledit.Enabled = True

        EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = True
        EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = True
        EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = True

        ' When the purchase's items cannot be opened, editing and delete-with-stock-removal are
        ' disabled and edondition is set to True. The message is suppressed when inAnonimusMode is
        ' True.
        If AbrirComprafile(ncodelin) = False Then

            If inAnonimusMode = False Then MsgBox("¡No se encuentran los productos de esta compra!", MsgBoxStyle.Exclamation, "Soporte de compras no disponible")
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            tledit.Enabled = False
            VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = False
            edondition = True
        Else
            edondition = False
            siloca()
        End If

        ' The state is chosen by exact label text. "Aplicada" locks products and disables payments
        ' and applying. "Aplicada parcialmente" does the same and also disables
        ' delete-with-stock-removal. Any other text disables both applied-delete items and enables
        ' applying.
        If lblestaaplicada.Text = "Aplicada" Then
            LockProdts(True)
            TabControl1.SelectTab(1)
            TabC2.SelectTab(2)
            EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False
            VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = True
            btnpagos.Enabled = False
            tlaplicar.Enabled = False
        ElseIf lblestaaplicada.Text = "Aplicada parcialmente" Then
            LockProdts(True)
            TabControl1.SelectTab(1)
            TabC2.SelectTab(2)
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False
            VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = True
            btnpagos.Enabled = False
            tlaplicar.Enabled = False
        Else
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
            VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = False
            tlaplicar.Enabled = True
            TabControl1.SelectTab(1)
            tlaplicar.Enabled = True
        End If
        ' Totals are recomputed last, after the lists and lock states have been set.
        Call SumarValorLocal()
        Call SumarCompra()
        Return True
    End Function

    Public Sub LlamaListas()
        ' Fills the tax combo and selects the name DevTaxNameSTR returns for 1, then rebuilds the
        ' unit and price-mode lists with their defaults.
        Dev_Tax_ListAdd(cmbivacompra)

        cmbivacompra.Text = DevTaxNameSTR(1)

        cmbunidas.Items.Clear()
        cmbunidas.Items.Add("UNIDAD")
        cmbunidas.Items.Add("BULTO")
        cmbunidas.Items.Add("CAJA")
        cmbunidas.Items.Add("EMPAQUE")
        cmbunidas.Items.Add("PAQUETE")
        cmbunidas.Text = "UNIDAD"

        cmbmelocambia.Items.Clear()
        cmbmelocambia.Items.Add("Definiendo el Porcentaje de Ganancia")
        cmbmelocambia.Items.Add("Estableciendo el Precio Manualmente")
        cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia"


        ' Exchange rate and import totals are recalculated only when the scope code for cmbambito
        ' is 1.
        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            Call DeterminaElCambio()
            Call sumarImporta()
        End If
    End Sub
    Private Sub db3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles db3.Click
        If db3.Rows.Count = 0 Then Exit Sub
        ' slrow1 tracks the selected item row. Edit and remove are enabled only while tlsalvar is
        ' enabled, meaning a purchase is being edited.
        slrow1 = db3.CurrentRow.Index

        activaBotoneseditandkill()

    End Sub

    Private Sub db3_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db3.KeyUp
        If db3.Rows.Count = 0 Then Exit Sub
        slrow1 = db3.CurrentRow.Index
        activaBotoneseditandkill()

    End Sub
    Private Sub activaBotoneseditandkill()
        If db3.Rows.Count = 0 Then Exit Sub
        If tlsalvar.Enabled = True Then
            tlremoveitem.Enabled = True
            tledititem.Enabled = True
        End If
    End Sub

    Private Sub BuscarProductosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarProductosToolStripMenuItem.Click
        ' Forwards to Button2 only when that button is enabled, so the menu cannot bypass its
        ' disabled state.
        If Button2.Enabled = False Then Exit Sub
        Button2.PerformClick()

    End Sub

    Private Sub VistaPreviaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreviaToolStripMenuItem.Click
        ' Preview needs at least one purchase in the list.
        If Dbcompra.Rows.Count = 0 Then Exit Sub


        imprimirtodos(0, False)

    End Sub

    Private Sub txtvence_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdatevence.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                txtdateaplica.Focus()


        End Select
    End Sub

    Private Sub txtemite_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdateemite.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                ' For condition code 0 the due date is forced to the emission date and focus skips
                ' to the application date. Any other code lets the user type a due date.
                If LoDevConditionINT(cmbcondicion.Text) = 0 Then
                    txtdatevence.Value = txtdateemite.Value
                    txtdateaplica.Focus()
                Else
                    txtdatevence.Focus()
                End If
        End Select
    End Sub

    Private Sub txtemite_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdateemite.LostFocus
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            ' Same rule on leaving the field, going through the text value and eformatTime instead
            ' of Value.
            txtdatevence.Text = CDate(eformatTime(txtdateemite.Text))
        Else
            txtdatevence.Enabled = True
        End If

    End Sub

    Private Sub txtemite_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdateemite.ValueChanged

        ' Keeps the due-date rule in force whenever the emission date changes, not only on Enter
        ' or leaving the field.
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            txtdatevence.Value = txtdateemite.Value
        Else
            txtdatevence.Enabled = True
        End If
        ' Only the same month of the same year moves the application date.
        If txtdateaplica.Value.Month = txtdateemite.Value.Month And txtdateaplica.Value.Year = txtdateemite.Value.Year Then
            ' E.g. if both dates are in the same month and year and the emission day changes, the
            ' application date follows. If the emission date moves to the next month, the
            ' application date stays put.
            txtdateaplica.Value = txtdateemite.Value
        End If
    End Sub

    Private Sub VerificarEstaCompraEnElLibroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerificarEstaCompraEnElLibroToolStripMenuItem.Click
        ' Requires item rows, a purchase number in lblcompran and no purchase in progress (neither
        ' tlsalvar nor btnfinpaso1 enabled).
        If db3.Rows.Count < 1 Then Exit Sub
        If lblcompran.Text = vbNullString Then Exit Sub

        If tlsalvar.Enabled = True Or btnfinpaso1.Enabled = True Then
            MsgBox("¡Se esta ejecutando una compra en este momento!", MsgBoxStyle.Exclamation, "Compras")
            Exit Sub

        End If
        ' The menu item is hidden before the insert, so it cannot be run twice for the same loaded
        ' purchase.
        VerificarEstaCompraEnElLibroToolStripMenuItem.Visible = False
        Dim nuxos As Double


        nuxos = 0


        ' Text fields are escaped with MySqlHelper.EscapeString and amounts pass through
        ' PrepararMontosDBLparaDB. lbtipo, lbanula, lbnafec, lbreten and lgasto are written as 0.
        ' The tax rates come from Iva1–Iva4, lbimport1 from lbl5 and lbimport2 from txtigtf.
        If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbrif,lbnombre,lbnfac,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & MySqlHelper.EscapeString(lblcompran.Text) & "','" & FechaFormatedYMD(txtdateemite.Value) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 150)) & "','" & MySqlHelper.EscapeString(txtprov.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "',0,0,0," & PrepararMontosDBLparaDB(CDbl(lbltotalcompra.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblex.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl4.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli4.Text)) & "," & PrepararMontosDBLparaDB(CStr(Iva1)) & "," & PrepararMontosDBLparaDB(CStr(Iva2)) & "," & PrepararMontosDBLparaDB(CStr(Iva3)) & "," & PrepararMontosDBLparaDB(CStr(Iva4)) & ",0,0," & PrepararMontosDBLparaDB(CDbl(lbl5.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ");", 0) = True Then

            MsgBox("¡Compra Validada Satisfactoriamente!", MsgBoxStyle.Information, "Compra Validada")

        Else
            ' Any False result from CrearVarios is reported as the purchase already being in the
            ' book.
            MsgBox("¡Ya existe en el libro de compras!", MsgBoxStyle.Information, "Compra Validada")
        End If
    End Sub

    ''' <summary>
    ''' Resets every import field and total to 0 and relabels the headings with the currency in
    ''' Mone. It then calls SumarValorLocal so the direct-cost total drops the cleared import cost.
    ''' </summary>
    Private Sub clearImport()
        lblformat.Text = cmbtipomenda.Text
        lbltcambio.Text = 0
        txtfobi.Text = 0
        txtfletei.Text = 0
        txtseguroi.Text = 0
        txtajusti.Text = 0
        txtotri.Text = 0
        txtvcifi.Text = 0
        txtderi.Text = 0
        txtnaci.Text = 0
        txtajus2i.Text = 0
        txtivadeimp.Text = 0
        cmbivaImporta1.Text = IVApais.ToString
        txtprobase.Text = 0
        lblbaseimporta.Text = "Calculo de Base Imponible en " + Mone.ToString
        lblbaseimporta.Tag = 0
        lbltotalgravemnes.Text = "Total Gravamenes " + Mone.ToString
        lbltotalgravemnes.Tag = 0
        TextBox4.Text = 0
        TextBox5.Text = 0
        txtotr1.Text = 0
        txtotr2.Text = 0
        ' Shows the country tax name followed by Iva1 formatted with decTot decimals.
        Label102.Text = IVApais.ToString + " a " + My_Formati(Iva1, decTot, 0)
        lblivaimporta.Text = Iva1
        lblutotal.Text = 0
        lblanother.Text = 0
        lblgt1.Text = 0
        Label81.Text = 0
        Label120.Text = 0
        Label118.Text = 0
        lblTcostosdirectos.Text = 0
        lblTcostosindirectos.Text = 0
        lbltTcostoimport.Text = 0
        SumarValorLocal()
    End Sub

    ''' <summary>
    ''' Does nothing unless the base amount is numeric. Any non-numeric cost box is overwritten with
    ''' 0 on screen before use.
    ''' </summary>
    Public Sub SumarValorLocal()

        If IsNumeric(txtprobase.Text) = False Then Exit Sub

        If IsNumeric(txtotr.Text) = False Then txtotr.Text = 0
        If IsNumeric(txtflt.Text) = False Then txtflt.Text = 0
        If IsNumeric(txtfl1.Text) = False Then txtfl1.Text = 0
        If IsNumeric(txtfl2.Text) = False Then txtfl2.Text = 0
        If IsNumeric(txtigtf.Text) = False Then txtigtf.Text = 0
        ' Direct costs are the sum of the other, freight, fl1, fl2, import and txtigtf amounts,
        ' e.g. 10 + 5 + 0 + 0 + 12 + 3 = 30. The percentage label is then derived from the base
        ' and that sum through DevPorcentDos.
        lblTcostosdirectos.Text = My_Formati(CDbl(txtotr.Text) + CDbl(txtflt.Text) + CDbl(txtfl1.Text) + CDbl(txtfl2.Text) + CDbl(lbltTcostoimport.Text) + CDbl(txtigtf.Text), decTot, 1)
        lblpr1.Text = DevPorcentDos(CDbl(txtprobase.Text), CDbl(lblTcostosdirectos.Text))


        If IsNumeric(txtindirec.Text) = False Then txtindirec.Text = 0
        ' Indirect costs are that percentage of the base, e.g. a base of 850 at 10 gives 850 × 10
        ' / 100 = 85.
        lblTcostosindirectos.Text = My_Formati(CDbl(txtprobase.Text) * CDbl(txtindirec.Text) / 100, decTot, 1)
        lblpr2.Text = My_Formati(CDbl(txtindirec.Text), decTot, 1)
        ' With the numbers above, the total is 30 + 85 = 115.
        lbltotalr.Text = My_Formati(CDbl(lblTcostosindirectos.Text) + CDbl(lblTcostosdirectos.Text), decTot, 1)

    End Sub
End Class
