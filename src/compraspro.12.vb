' Purchase-form logic that reverses applied purchase or credit-note lines in inventory, loads a
' saved purchase from the list grid into the form, and keeps date fields and cost totals in step
' with user input. Des_aplicarTe walks the product grid and records per row, in column 57, whether
' the reversal succeeded, so it can be called again to retry only failed rows. Opening a purchase
' goes from a grid event through Laccion1 to MontarCompraVisual, which fills the header, the lists
' and the products, sets menu and button states from the applied status, and then recalculates
' totals. slrow and slrow1 hold the selected row of each grid and are set by their click and
' key-up handlers.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports ZXing
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reverses the inventory effect of every product row marked applied (column 56 "OK") that has
    ''' not yet been reversed (column 57 not "OK"). With sopla 0 it undoes a purchase; any other
    ''' value undoes a credit note linked to the purchase number in lblcompran. Returns True only
    ''' when every eligible row succeeded. For example, with 5 eligible rows of which 2 fail,
    ''' contador ends at 2, the warning is shown, False is returned, and a second call processes
    ''' only those 2 rows.
    ''' </summary>
    Public Function Des_aplicarTe(Optional sopla As Short = 0) As Boolean
        Try

            Dim I As Integer
            ' One Stock instance serves all rows, so every stock update and lot change in this
            ' loop goes through it.
            Dim cant As New Stock
            ' Counts rows whose stock update returned False; exceptions do not raise it because
            ' they leave through the Catch.
            Dim contador As Integer
            ' The maximum equals the row count, but the loop sets pb1.Value to I, so the bar stops
            ' at count minus 1 before being reset to 0.
            pb1.Maximum = DbProductos.Rows.Count

            For I = 0 To DbProductos.Rows.Count - 1

                ' Both branches share the same row filter and marking; they differ in the
                ' description text, the last two arguments to the stock call, the lot call and the
                ' history code passed to InformaAlModificarInventario (2 here, 0 for a credit
                ' note).
                If sopla = 0 Then
                    If DbProductos.Item(56, I).Value = "OK" And DbProductos.Item(57, I).Value <> "OK" Then

                        ' The lot and history steps below run only when this stock update returns
                        ' True, so a failed row leaves lots and history untouched.
                        If cant.Set_IncluirExcluirExistProducts(DbProductos.Item(2, I).Value, DbProductos.Item(1, I).Value, DbProductos.Item(35, I).Value, DbProductos.Item(6, I).Value, DbProductos.Item(28, I).Value, DbProductos.Item(29, I).Value, DbProductos.Item(30, I).Value, DbProductos.Item(31, I).Value, DbProductos.Item(48, I).Value, DbProductos.Item(49, I).Value, DbProductos.Item(50, I).Value, DbProductos.Item(51, I).Value, DbProductos.Item(52, I).Value, DbProductos.Item(53, I).Value, DbProductos.Item(54, I).Value, "Anular Compra a: " & Strings.Left(txtprov.Text, 30), txtnumfac.Text, 1, 0) Then


                            ' Lot columns 37 and 38 must both be non-empty for the lot adjustment;
                            ' otherwise only the aggregate stock is changed.
                            If DbProductos.Item(37, I).Value <> "" And DbProductos.Item(38, I).Value <> "" Then
                                cant.Set_RemoveIrrlevantLotes(DbProductos.Item(2, I).Value, DbProductos.Item(37, I).Value, DbProductos.Item(38, I).Value, DbProductos.Item(35, I).Value, DbProductos.Item(41, I).Value, DbProductos.Item(28, I).Value, DbProductos.Item(29, I).Value, DbProductos.Item(30, I).Value, DbProductos.Item(31, I).Value, DbProductos.Item(48, I).Value, DbProductos.Item(49, I).Value, DbProductos.Item(50, I).Value, DbProductos.Item(51, I).Value, DbProductos.Item(52, I).Value, DbProductos.Item(53, I).Value, DbProductos.Item(54, I).Value)
                            End If

                            If DbProductos.Item(39, I).Value <> "" And DbProductos.Item(40, I).Value <> "" Then
                            End If

                            'Sacar Historico y Cuadre
                            InformaAlModificarInventario(Main.LblFecaja.Text, 2, DbProductos.Item(2, I).Value, DbProductos.Item(3, I).Value, CDbl(DbProductos.Item(1, I).Value) * CDbl(DbProductos.Item(35, I).Value), DbProductos.Item(10, I).Value, DbProductos.Item(6, I).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Anulación de Compra # " & txtnumfac.Text & " " & Strings.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, YoSoy, False, DevMonedaID(DbProductos.Item(20, I).Value))

                            ' The history entry records quantity as column 1 times column 35, for
                            ' example 4 × 12 = 48, and is written before the row is marked "OK"
                            ' here, which keeps later calls from reversing this row again.
                            DbProductos.Item(57, I).Value = "OK"

                        Else
                            ' Column 57 "NO" marks the row as failed; because it is not "OK", the
                            ' next call tries this row again.
                            contador += 1
                            DbProductos.Item(57, I).Value = "NO"

                        End If

                    End If

                Else

                    If DbProductos.Item(56, I).Value = "OK" And DbProductos.Item(57, I).Value <> "OK" Then

                        ' For a credit note the stock call receives 0 and the numeric value of
                        ' lblcompran; Val turns non-numeric text into 0.
                        If cant.Set_IncluirExcluirExistProducts(DbProductos.Item(2, I).Value, DbProductos.Item(1, I).Value, DbProductos.Item(35, I).Value, DbProductos.Item(6, I).Value, DbProductos.Item(28, I).Value, DbProductos.Item(29, I).Value, DbProductos.Item(30, I).Value, DbProductos.Item(31, I).Value, DbProductos.Item(48, I).Value, DbProductos.Item(49, I).Value, DbProductos.Item(50, I).Value, DbProductos.Item(51, I).Value, DbProductos.Item(52, I).Value, DbProductos.Item(53, I).Value, DbProductos.Item(54, I).Value, "Anular Nota de Credito Anterior: " & Strings.Left(txtprov.Text, 30), txtnumfac.Text, 0, CInt(Val(lblcompran.Text))) Then
                            If DbProductos.Item(37, I).Value <> "" And DbProductos.Item(38, I).Value <> "" Then

                                ' Here lots are added rather than removed, the opposite of the
                                ' purchase branch.
                                cant.Set_AddIrrlevantLotes(DbProductos.Item(2, I).Value, DbProductos.Item(37, I).Value, DbProductos.Item(38, I).Value, DbProductos.Item(35, I).Value, DbProductos.Item(41, I).Value, DbProductos.Item(28, I).Value, DbProductos.Item(29, I).Value, DbProductos.Item(30, I).Value, DbProductos.Item(31, I).Value, DbProductos.Item(48, I).Value, DbProductos.Item(49, I).Value, DbProductos.Item(50, I).Value, DbProductos.Item(51, I).Value, DbProductos.Item(52, I).Value, DbProductos.Item(53, I).Value, DbProductos.Item(54, I).Value)

                            End If

                            'Sacar Historico y Cuadre
                            InformaAlModificarInventario(Main.LblFecaja.Text, 0, DbProductos.Item(2, I).Value, DbProductos.Item(3, I).Value, CDbl(DbProductos.Item(1, I).Value) * CDbl(DbProductos.Item(35, I).Value), DbProductos.Item(10, I).Value, DbProductos.Item(6, I).Value, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Anulación de Nota de Crédito # " & txtnumfac.Text & " " & Strings.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, YoSoy, False, DevMonedaID(DbProductos.Item(20, I).Value))

                            DbProductos.Item(57, I).Value = "OK"

                        Else
                            ' Failure handling matches the purchase branch: the row is counted and
                            ' marked "NO" for a retry.
                            contador += 1
                            DbProductos.Item(57, I).Value = "NO"

                        End If

                    End If

                End If

                pb1.Value = I
                ' Each row waits 100 ms, so 50 rows add about 5 seconds to the run.
                Threading.Thread.Sleep(100)

                ' Column 56 is set to "OK" only for rows reversed in this turn, so a row that was
                ' never applied keeps its value and a later call skips it.
                If DbProductos.Item(57, I).Value = "OK" Then DbProductos.Item(56, I).Value = "OK"
            Next
            ' Defaults to False and becomes True only when no row failed.
            Dim mensaje As Boolean = False

            If contador > 0 Then
                MsgBox("¡Surgieron " & contador & " errores al Eliminar los productos de la compra, por favor verifique la integridad de la misma e intente de nuevo, solo se incluiran los productos pendientes", MsgBoxStyle.Exclamation, "Errores al aplicar la compra")

            Else
                mensaje = True

            End If
            pb1.Value = 0

            Return mensaje

        Catch ex As Exception
            ' Any exception stops the loop at the current row; rows already marked "OK" stay
            ' marked, so a later call resumes with the rest.
            MsgBox(Err.Number & " " & ex.Message)
            pb1.Value = 0

            Return False

        End Try

    End Function
    ''' <summary>
    ''' Opens the supplier form as a modal dialog with lblaccion set to 1, first closing and
    ''' disposing any instance already open. Exceptions are discarded without a message.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Try
            If FormIsOpenYet("proveedor") Then
                proveedor.Close()
                proveedor.Dispose()
            End If
            cmbtipodoc.Focus()
            proveedor.lblaccion.Text = 1

            proveedor.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Dbcompra_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Dbcompra.KeyUp
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        ' slrow is the row Laccion1 loads, so it must be set by a click or key-up before Enter or
        ' a double-click opens a purchase.
        slrow = Dbcompra.CurrentRow.Index

    End Sub
    Private Sub Dbcompra_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Dbcompra.KeyPress
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        ' Chr(13) is the Enter key, which opens the selected purchase just as a double-click does.
        If e.KeyChar = Chr(13) Then
            Laccion1()

        End If
    End Sub
    Private Sub dbcompra_Click(sender As System.Object, e As System.EventArgs) Handles Dbcompra.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub

        slrow = Dbcompra.CurrentRow.Index

    End Sub
    Private Sub dbcompra_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Dbcompra.DoubleClick
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        Laccion1()

    End Sub

    ''' <summary>
    ''' Refuses to load another purchase while tlsalvar is enabled, which the message treats as a
    ''' purchase being entered; otherwise it loads the purchase whose code is in column 5 of row
    ''' slrow, in upper case.
    ''' </summary>
    Private Sub Laccion1()
        If tlsalvar.Enabled = True Then
            MsgBox("¡Se esta ejecutando una compra en este momento!", MsgBoxStyle.Exclamation, "Compras")
            Exit Sub
        End If
        If Not MontarCompraVisual(Dbcompra.Item(5, slrow).Value.ToString.ToUpper()) Then

        End If

    End Sub

    ''' <summary>
    ''' Returns False only when RellenarCompra fails. If the header loads but AbrirComprafile does
    ''' not, the purchase is still shown with editing disabled, and True is returned.
    ''' </summary>
    Public Function MontarCompraVisual(ncodelin As String) As Boolean

        If Not RellenarCompra(ncodelin) Then
            Return False
        Else
            ' The lists are rebuilt before the products are loaded, so combo defaults such as the
            ' tax name and the unit are set first.
            LlamaListas()

            chktipoprod.CheckState = CheckState.Checked
            Label56.Text = "Total Unidades"
            tlkill.Enabled = True
            tledit.Enabled = True
            EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = True
            EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = True
            EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = True

            ' With no product data the purchase can still be deleted without touching inventory,
            ' but it cannot be edited or deleted with inventory removal.
            If Not AbrirComprafile(ncodelin) Then
                If inAnonimusMode = False Then MsgBox("¡No se encuentran los productos de esta compra!", MsgBoxStyle.Exclamation, "Soporte de compras no disponible")
                EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
                tledit.Enabled = False

                ' edondition is True only when the product data could not be opened.
                edondition = True

            Else
                edondition = False

                Siloca()

            End If
            TlSeePayWay.Enabled = False
            ' The branch depends on the exact label text: "Aplicada" keeps deletion without
            ' inventory removal, "Aplicada parcialmente" also disables deletion with removal, and
            ' any other text is treated as not applied, so both applied-deletion options are
            ' disabled and applying is enabled.
            If lblestaaplicada.Text = "Aplicada" Then
                LockProdts(True)
                TabControl1.SelectTab(1)
                TabC2.SelectTab(2)
                EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False
                tlaplicar.Enabled = False
                TlSeePayWay.Enabled = True

            ElseIf lblestaaplicada.Text = "Aplicada parcialmente" Then
                LockProdts(True)
                TabControl1.SelectTab(1)
                TabC2.SelectTab(2)
                EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
                EliminarCompraNoAplicadaSinAplicarToolStripMenuItem1.Enabled = False
                tlaplicar.Enabled = False
                TlSeePayWay.Enabled = True
            Else
                EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
                EliminarCompraAplicadaSINQuitarLosProductosDelInventarioToolStripMenuItem.Enabled = False
                tlaplicar.Enabled = True
                TabControl1.SelectTab(1)
                tlaplicar.Enabled = True

            End If
            ' alertarFalla is only read here; this method does not set it.
            If alertarFalla Then MsgBox("¡Esta compra presenta algunos productos con errores al aplicar!", MsgBoxStyle.Exclamation, "Compra con errores")
            ' Both totals are recalculated last, after the loaded data and the lists are in place.
            SumarValorLocal()
            SumarCompra()
            Return True
        End If

    End Function

    ''' <summary>
    ''' Refills the tax, unit and price-mode combos with their default selections. When
    ''' LoDevAmbitoINT returns 1 for the scope, it also runs the exchange-rate and import
    ''' calculations.
    ''' </summary>
    Public Sub LlamaListas()
        Dev_Tax_ListAdd(cmbivacompra)
        cmbivacompra.Text = DevTaxNameSTR(1)
        'formas de ventas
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


        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            DeterminaElCambio() 'extranjera
            sumarImporta()

        End If



    End Sub
    Private Sub db3_Click(sender As System.Object, e As System.EventArgs) Handles DbProductos.Click
        If DbProductos.Rows.Count = 0 Then Exit Sub

        slrow1 = DbProductos.CurrentRow.Index

        ActivaBotoneseditandkill()
    End Sub
    Private Sub Db3_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DbProductos.KeyUp
        If DbProductos.Rows.Count = 0 Then Exit Sub
        slrow1 = DbProductos.CurrentRow.Index
        ActivaBotoneseditandkill()

    End Sub
    ''' <summary>
    ''' Only enables the item edit and remove buttons while tlsalvar is enabled; it never disables
    ''' them.
    ''' </summary>
    Private Sub ActivaBotoneseditandkill()
        If DbProductos.Rows.Count = 0 Then Exit Sub
        If tlsalvar.Enabled Then
            tlremoveitem.Enabled = True
            tledititem.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless Button2 is enabled, so the menu item follows the button's state.
    ''' </summary>
    Private Sub BuscarProductosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BuscarProductosToolStripMenuItem.Click
        If Button2.Enabled = False Then Exit Sub
        Button2.PerformClick()
    End Sub

    Private Sub VistaPreviaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VistaPreviaToolStripMenuItem.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(0, False)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Enter on the due date moves focus to the application date.
    ''' </summary>
    Private Sub Txtvence_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdatevence.KeyPress
        If e.KeyChar = Chr(13) Then
            txtdateaplica.Focus()

        End If
    End Sub
    Private Sub Txtemite_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdateemite.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Condition 0 copies the emission date into the due date and skips that field; any
            ' other condition sends focus to the due date.
            If LoDevConditionINT(cmbcondicion.Text) = 0 Then
                txtdatevence.Value = txtdateemite.Value
                txtdateaplica.Focus()
            Else
                txtdatevence.Focus()
            End If

        End If
    End Sub
    Private Sub Txtemite_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtdateemite.LostFocus
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            ' The due date is set from the emission date's text after eformatTime and CDate; the
            ' same copy is made in ValueChanged through Value.
            txtdatevence.Text = CDate(eformatTime(txtdateemite.Text))
        Else
            txtdatevence.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Besides following the condition rule, the application date takes the new emission date only
    ''' when it already falls in the same month and year. For example, an application date of 10
    ''' March 2023 follows an emission date of 25 March 2023 but stays put for 25 March 2024.
    ''' </summary>
    Private Sub Txtemite_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtdateemite.ValueChanged
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            txtdatevence.Value = txtdateemite.Value
        Else
            txtdatevence.Enabled = True
        End If
        ' The month and the year are both compared, so only the same month of the same year moves
        ' the application date.
        If txtdateaplica.Value.Month = txtdateemite.Value.Month And txtdateaplica.Value.Year = txtdateemite.Value.Year Then
            txtdateaplica.Value = txtdateemite.Value

        End If
    End Sub

    ''' <summary>
    ''' Zeros every import field and label, sets the currency and tax captions from Mone, IVApais
    ''' and Iva1, and then calls SumarValorLocal, which rebuilds the local totals with the import
    ''' cost at 0.
    ''' </summary>
    Private Sub ClearImport()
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
        lblbaseimporta.Text = "Calculo de Base Imponible en " & Mone.ToString
        lblbaseimporta.Tag = 0
        lbltotalgravemnes.Text = "Total Gravamenes " & Mone.ToString
        lbltotalgravemnes.Tag = 0
        TextBox4.Text = 0
        TextBox5.Text = 0
        txtotr1.Text = 0
        txtotr2.Text = 0
        Label102.Text = IVApais.ToString & " a " & My_Formati(Iva1, decTot, 0)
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
    ''' Direct costs are the sum of other costs, the freight fields, the import cost and Txtigtf.
    ''' Indirect costs are a percentage of the base. For example, a base of 1000, direct costs of
    ''' 120 and an indirect rate of 5 give 50 indirect and 170 in total. Empty or non-numeric inputs
    ''' are set to 0 first, except the base, which stops the method.
    ''' </summary>
    Public Sub SumarValorLocal()
        If Not IsNumeric(txtprobase.Text) Then Exit Sub
        If Not IsNumeric(txtotr.Text) Then
            txtotr.Text = 0
        End If
        If Not IsNumeric(txtflt.Text) Then
            txtflt.Text = 0
        End If
        If Not IsNumeric(txtfl1.Text) Then
            txtfl1.Text = 0
        End If
        If Not IsNumeric(txtfl2.Text) Then
            txtfl2.Text = 0
        End If
        If Not IsNumeric(Txtigtf.Text) Then
            Txtigtf.Text = 0
        End If

        ' lbltTcostoimport is used without the numeric check, so it must already hold a number, as
        ' ClearImport leaves it with 0.
        lblTcostosdirectos.Text = My_Formati(CDbl(txtotr.Text) + CDbl(txtflt.Text) + CDbl(txtfl1.Text) + CDbl(txtfl2.Text) + CDbl(lbltTcostoimport.Text) + CDbl(Txtigtf.Text), decTot, 1)
        ' lblpr1 shows the direct costs in relation to the base through DevPorcentDos.
        lblpr1.Text = DevPorcentDos(CDbl(txtprobase.Text), CDbl(lblTcostosdirectos.Text))

        If Not IsNumeric(txtindirec.Text) Then
            txtindirec.Text = 0
        End If
        lblTcostosindirectos.Text = My_Formati(CDbl(txtprobase.Text) * CDbl(txtindirec.Text) / 100, decTot, 1)
        lblpr2.Text = My_Formati(CDbl(txtindirec.Text), decTot, 1)
        lbltotalr.Text = My_Formati(CDbl(lblTcostosindirectos.Text) + CDbl(lblTcostosdirectos.Text), decTot, 1)

    End Sub
    ''' <summary>
    ''' Nets column 11 of all listed purchases: document types for which TipoDocCompraGastosINT
    ''' returns 1 are subtracted and all others are added, and non-numeric values are skipped. For
    ''' example, 100 and 30, the second of type 1, give 70.00.
    ''' </summary>
    Private Sub SumarHistoricos()
        Dim Clave As Double
        Dim I As Short
        For I = 0 To Dbcompra.Rows.Count - 1
            If IsNumeric(Dbcompra.Item(11, I).Value) Then
                If TipoDocCompraGastosINT(Dbcompra.Item(14, I).Value) = 1 Then
                    Clave = Clave - CDbl(Dbcompra.Item(11, I).Value)

                Else
                    Clave = Clave + CDbl(Dbcompra.Item(11, I).Value)

                End If
            End If
        Next
        lbtotalg.Text = Format(Clave, "#,##0.00")
        ' The item count includes rows whose value was skipped as non-numeric.
        lblitemsall.Text = Dbcompra.RowCount
    End Sub

End Class
