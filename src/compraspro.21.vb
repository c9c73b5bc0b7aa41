' Edits, empties and applies a purchase document whose product lines live in the DbProductos grid
' and whose state is the text of lblestaaplicada. Editing an already-applied purchase first checks
' for linked withholdings and payments, then asks Seguro for authorization and reverses inventory
' entries before reopening the form. Editing a line copies the selected grid row into the entry
' fields and removes it from the grid. After any grid change the code calls GuardaCompraDatos and
' then SumarCompra. LimitarEdit, KeepLock, HrespA and slrow1 are shared across these handlers, so
' the order in which they are set decides what later handlers allow.
Imports MySql.Data.MySqlClient
Imports TfhkaNet.IF.VE
Imports PrtFiscal_DevPrSeInst

Partial Public Class compraspro
    Inherits Form


    Private Sub Tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        Main.UpdateHeres()
        Dim vquestEdit As Short
        ' The three exact status texts "Aplicada", "Aplicada parcialmente" and "Aplicada
        ' parcialmente SE" count as applied. Any other text, including "Sin Aplicar", takes the
        ' lighter Else path, which only needs confirmation and authorization.
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            MsgBox("¡La compra ya esta aplicada, si edita la misma se eliminarán del inventario todos los productos aplicados previamente!", MsgBoxStyle.Exclamation, "Compra aplicada")

            vquestEdit = MsgBox("¿Confirme que desea editar los datos básicos de esta compra Nro. " & lblcompran.Text & " previamente aplicada y anular las entradas al inventario de los productos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar compra Aplicada y sus items aplicados")
            ' MsgBox returns 7 for No (MsgBoxResult.No), so declining leaves the purchase
            ' untouched; the retention and payment checks run only after the user says Yes.
            If vquestEdit = 7 Then Exit Sub
            If VerificarSiHayRetencionesVinculadosaReferencia(Val(lblcompran.Text)) Then
                MsgBox("¡Este documento tiene Retenciones vinculadas, para editar el mismo primero debe eliminar todas las retenciones vinculadas!", MsgBoxStyle.Exclamation, "Documento con Pagos Realizados")
                Exit Sub
            End If
            If VerificarSiHayPagosVinculadosaReferencia(Val(lblcompran.Text)) Then
                MsgBox("¡Este documento tiene Pagos realizados, para editar el mismo primero debe eliminar los pagos realizados!", MsgBoxStyle.Exclamation, "Documento con Pagos Realizados")
                Exit Sub
            End If

            ' HrespA is read right after Seguro to decide whether to go on. This branch does not
            ' clear HrespA first, unlike the unapplied branch below, so a True left from an
            ' earlier call is still in place when it is read.
            Seguro(115, "Editar compra aplicada #" & lblcompran.Text)
            If HrespA = True Then
                LimitarEdit = True
                tlaplicar.Enabled = True
                Dim Mpqr As Short = 0
                ' Mpqr becomes 1 only when TipoDocCompraGastosINT maps the document type to 1;
                ' otherwise Des_aplicarTe receives 0.
                If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then Mpqr = 1
                ' The match is exact, so only "Aplicada parcialmente" skips the inventory
                ' reversal; "Aplicada" and "Aplicada parcialmente SE" both go through
                ' Des_aplicarTe.
                If lblestaaplicada.Text <> "Aplicada parcialmente" Then
                    If Des_aplicarTe(Mpqr) = True Then
                        ' Rows are reset to "NO" only when Des_aplicarTe reports success; on
                        ' failure the grid markers stay as they were.
                        LiberarProductosMarcadoscomoOK("NO")
                    End If
                End If
                ' Rows in lbcompras for this purchase number are deleted after the reversal
                ' attempt, whatever its result; the number is escaped before it goes into the SQL
                ' text.
                Crearvarios("delete from lbcompras where lbref='" & MySqlHelper.EscapeString(lblcompran.Text) & "';", 1)
                AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Enabled = False
                ' The status is reset and stored with AlmacenarDatosCompra, so later handlers
                ' treat the purchase as unapplied. LimitarEdit stays True, which lets immediate
                ' apply run again while deferred apply stays blocked.
                lblestaaplicada.Text = "Sin Aplicar"
                AlmacenarDatosCompra(Val(lblcompran.Text), False)
            Else
                Exit Sub
            End If

        Else
            vquestEdit = MsgBox("¿Confirme que desea editar esta compra Nro. " & lblcompran.Text & " Sin Aplicar?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar compra sin Aplicar")
            If vquestEdit = 7 Then
                Exit Sub
            Else
                ' HrespA is cleared before Seguro, so only a True written during this call lets
                ' the edit continue.
                HrespA = False

                Seguro(115, "Editar compra #" & lblcompran.Text)
                ' Unapplied purchases are edited with LimitarEdit False, which the deferred-apply
                ' handler requires.
                LimitarEdit = False
                If HrespA = False Then Exit Sub
            End If
        End If

        ' Both branches arrive here only after authorization and unlock the header and product
        ' panels.
        Indedicion = True
        btnfinpaso1.Text = "Continuar con los productos"
        ' Nomodificar stores the inverse of LimitarUsuarios(1001) in KeepLock; a True KeepLock
        ' later blocks the remove-item and remove-all buttons.
        Nomodificar(LimitarUsuarios(1001))
        LockPanelPPal(False)
        LockProdts(False)

        tlaplicar.Enabled = True
        tlbaseajuste.Enabled = True
        tlremoveall.Enabled = True
        tlremoveitem.Enabled = False
        tledititem.Enabled = False
        TabControl1.SelectTab(1)
        tlsalvar.Enabled = True
        PreparaTipoDoc()
        PreparaCondicion()
        PreparaAmbito()
        tlcancel.Enabled = True
        ' The purchase row is stamped with the current user and machine and Buy_status 1.
        ' Concatenating with "" turns a Nothing value into an empty string before it is escaped.
        Crearvarios("UPDATE lista_compras SET Buy_usuario ='" + MySqlHelper.EscapeString(UsuarioEnMemoriaTemporal & "") + "',buy_equipo ='" + MySqlHelper.EscapeString(YoSoy & "") + "',Buy_status=" & 1 & " where buy_codigo='" & MySqlHelper.EscapeString(lblcompran.Text) & "';", 0)
    End Sub
    ''' <summary>
    ''' Writes the same marker into columns 56 and 57 of every product row and then persists the
    ''' purchase. With an empty grid the loop bound is -1, so no row changes, but the save still
    ''' runs.
    ''' </summary>
    Private Shadows Sub LiberarProductosMarcadoscomoOK(ByVal parametroSioNo As String)
        Dim iP As Integer
        Dim iPQty As Integer = DbProductos.RowCount - 1
        For iP = 0 To iPQty
            DbProductos.Item(56, iP).Value = parametroSioNo
            DbProductos.Item(57, iP).Value = parametroSioNo
        Next
        GuardaCompraDatos(lblcompran.Text)
    End Sub

    ''' <summary>
    ''' KeepLock is always the opposite of truep: passing True unlocks removals and passing False
    ''' locks them.
    ''' </summary>
    Private Shadows Sub Nomodificar(truep As Boolean)
        If truep = True Then
            KeepLock = False
        Else
            KeepLock = True
        End If
    End Sub


    Private Sub Txtnvinculotne_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnvinculotne.KeyPress
        ' Enter (character 13) moves focus on to the issue date field.
        If e.KeyChar = Chr(13) Then
            txtdateemite.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the row at slrow1 into the item entry fields, removes that row from the grid and saves
    ''' the purchase, so the item stays out of the grid until it is entered again. The lookup uses
    ''' column 2 as the code, while column 1 fills lbltotexis.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles tledititem.Click
        If DbProductos.Rows.Count < 1 Then Exit Sub
        lbloldcode.Text = DbProductos.Item(2, slrow1).Value
        Buscar_producto_enCompras(lbloldcode.Text, 0)
        lbltotexis.Text = DbProductos.Item(1, slrow1).Value
        ' Non-numeric values in discount columns 22 and 44–46 are overwritten with 0 in the grid
        ' itself before they are copied into the labels.
        If IsNumeric(DbProductos.Item(22, slrow1).Value) = False Then
            DbProductos.Item(22, slrow1).Value = 0
        End If
        If IsNumeric(DbProductos.Item(44, slrow1).Value) = False Then
            DbProductos.Item(44, slrow1).Value = 0
        End If
        If IsNumeric(DbProductos.Item(45, slrow1).Value) = False Then
            DbProductos.Item(45, slrow1).Value = 0
        End If
        If IsNumeric(DbProductos.Item(46, slrow1).Value) = False Then
            DbProductos.Item(46, slrow1).Value = 0
        End If
        lbldesa.Text = DbProductos.Item(22, slrow1).Value
        lbldesb.Text = DbProductos.Item(44, slrow1).Value
        lbldesc.Text = DbProductos.Item(45, slrow1).Value
        lbldesd.Text = DbProductos.Item(46, slrow1).Value
        cmbivacompra.Text = DbProductos.Item(23, slrow1).Value
        ' When Label158 shows the Mone currency, cost comes from columns 4 and 6. Otherwise it
        ' comes from columns 7 and 9, and a numeric column 55 replaces the cost from column 7. For
        ' example, 12.5 in column 55 puts 12.5 in txtcosto.
        If Label158.Text = Mone.ToString Then
            txtcosto.Text = CDbl(DbProductos.Item(4, slrow1).Value)
            lblcostofullMain.Text = CDbl(DbProductos.Item(6, slrow1).Value)
        Else
            txtcosto.Text = CDbl(DbProductos.Item(7, slrow1).Value)
            lblcostofullMain.Text = CDbl(DbProductos.Item(9, slrow1).Value)
            If IsNumeric(DbProductos.Item(55, slrow1).Value) = True Then
                txtcosto.Text = CDbl(DbProductos.Item(55, slrow1).Value)
            End If
        End If
        txtprecio1.Text = CDbl(DbProductos.Item(10, slrow1).Value)
        txtpr1.Text = DbProductos.Item(11, slrow1).Value
        txtprecio2.Text = CDbl(DbProductos.Item(12, slrow1).Value)
        txtpr2.Text = DbProductos.Item(13, slrow1).Value
        txtprecio3.Text = CDbl(DbProductos.Item(14, slrow1).Value)
        txtpr3.Text = DbProductos.Item(15, slrow1).Value
        txtprecio4.Text = CDbl(DbProductos.Item(16, slrow1).Value)
        txtpr4.Text = DbProductos.Item(17, slrow1).Value
        ' Price 5 columns 18 and 19 may hold non-numeric values, so they are zeroed in the grid
        ' first; prices 1–4 are converted with CDbl without such a check.
        If IsNumeric(DbProductos.Item(18, slrow1).Value) = False Then
            DbProductos.Item(18, slrow1).Value = 0
        End If
        If IsNumeric(DbProductos.Item(19, slrow1).Value) = False Then
            DbProductos.Item(19, slrow1).Value = 0
        End If
        txtprecio5.Text = DbProductos.Item(18, slrow1).Value
        txtpr5.Text = DbProductos.Item(19, slrow1).Value
        txtexistencia.Text = DbProductos.Item(28, slrow1).Value
        txtdeposito1.Text = DbProductos.Item(29, slrow1).Value
        txtdeposito2.Text = DbProductos.Item(30, slrow1).Value
        txtdeposito3.Text = DbProductos.Item(31, slrow1).Value
        txtdeposito4.Text = DbProductos.Item(48, slrow1).Value
        txtdeposito5.Text = DbProductos.Item(49, slrow1).Value
        txtdeposito6.Text = DbProductos.Item(50, slrow1).Value
        txtdeposito7.Text = DbProductos.Item(51, slrow1).Value
        txtdeposito8.Text = DbProductos.Item(52, slrow1).Value
        txtdeposito9.Text = DbProductos.Item(53, slrow1).Value
        txtdeposito10.Text = DbProductos.Item(54, slrow1).Value
        lblivapventa.Text = DbProductos.Item(33, slrow1).Value
        ' An empty sale tax falls back to DevTaxNameSTR(0) for non-contributors and to Iva1 for
        ' contributors.
        If lblivapventa.Text = "" Then
            If IsContribuyente = False Then
                lblivapventa.Text = DevTaxNameSTR(0)
            Else
                lblivapventa.Text = Iva1
            End If
        End If
        PrEdit = True
        ' An empty unit, or a unit with a non-numeric factor in column 35, falls back to "UNIDAD"
        ' with factor 1.
        If DbProductos.Item(34, slrow1).Value = "" Then
            cmbunidas.Text = "UNIDAD"
            lblderiva.Text = 1
        Else
            cmbunidas.Text = DbProductos.Item(34, slrow1).Value
            If IsNumeric(DbProductos.Item(35, slrow1).Value) = True Then
                lblderiva.Text = DbProductos.Item(35, slrow1).Value
            Else
                lblderiva.Text = 1
                cmbunidas.Text = "UNIDAD"
            End If
        End If

        ' chktipoprod is checked only when column 36 holds Nothing.
        If DbProductos.Item(36, slrow1).Value = Nothing Then
            chktipoprod.CheckState = CheckState.Checked
        Else
            chktipoprod.CheckState = CheckState.Unchecked
        End If
        txtlote.Text = DbProductos.Item(37, slrow1).Value
        ' A date is assigned only when column 38 has more than 5 characters; shorter values leave
        ' datelote at its previous value.
        If CStr(DbProductos.Item(38, slrow1).Value).Length > 5 Then
            datelote.Value = DbProductos.Item(38, slrow1).Value
        End If
        lblpreciolote.Text = 0
        If IsNumeric(DbProductos.Item(41, slrow1).Value) = True Then
            lblpreciolote.Text = CDbl(DbProductos.Item(41, slrow1).Value)
        End If
        lbltalla.Text = DbProductos.Item(39, slrow1).Value
        lblcolor.Text = DbProductos.Item(40, slrow1).Value
        tlremoveitem.Enabled = False
        tledititem.Enabled = False
        TabControl1.SelectTab(1)
        TabC2.SelectTab(1)
        ' The row is removed only after every field has been read, because slrow1 would point at a
        ' different row or past the end once it is removed.
        DbProductos.Rows.RemoveAt(slrow1)

        GuardaCompraDatos(lblcompran.Text)
        ' After the save, totals are recomputed without the removed line, then the formula and
        ' sale prices are recalculated from the fields just loaded.
        SumarCompra()
        AplicarFormula()
        CalculoPreciosVenta()
        txtcosto.Focus()
    End Sub

    ''' <summary>
    ''' Removal is refused when KeepLock is True, which follows from the LimitarUsuarios(1001)
    ''' result set when editing began.
    ''' </summary>
    Private Sub Tlremoveitem_Click(sender As Object, e As EventArgs) Handles tlremoveitem.Click
        If DbProductos.Rows.Count < 1 Then Exit Sub
        If KeepLock = True Then
            MsgBox("¡No tiene acceso para Eliminar este producto!", MsgBoxStyle.Exclamation, "Sin privilegios administrativos")
            Exit Sub
        End If
        ' The confirmation shows column 1 of the selected row; answering No (7) aborts.
        Dim mss As Short = MsgBox("Codigo # " & DbProductos.Item(1, slrow1).Value & vbCrLf & "¿Confirme que desea eliminar este producto?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Compras")
        If mss = 7 Then
            Exit Sub
        End If
        DbProductos.Rows.RemoveAt(slrow1)
        tlremoveitem.Enabled = False
        GuardaCompraDatos(lblcompran.Text)
        SumarCompra()
        ' Remove-all is disabled once the last row is gone, so it cannot run on an empty grid.
        If DbProductos.RowCount = 0 Then
            tlremoveall.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every product line after the KeepLock check and confirmation, then saves the now
    ''' empty purchase and recomputes totals.
    ''' </summary>
    Private Sub Tlremoveall_Click(sender As Object, e As EventArgs) Handles tlremoveall.Click
        If DbProductos.Rows.Count < 1 Then Exit Sub
        If KeepLock = True Then
            MsgBox("¡No tiene acceso para Eliminar todos los productos!", MsgBoxStyle.Exclamation, "Sin privilegios administrativos")
            Exit Sub
        End If
        Dim msw As Short = MsgBox("¿Confirme que desea eliminar todos los productos de la compra?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Eliminar todos los productos de la Compra")
        If msw = 7 Then
            Exit Sub
        End If
        DbProductos.Rows.Clear()
        tlremoveall.Enabled = False
        GuardaCompraDatos(lblcompran.Text)
        SumarCompra()
    End Sub

    ''' <summary>
    ''' Leaving the field restores the normal window colour; read-only fields are skipped so their
    ''' colour is never changed.
    ''' </summary>
    Private Sub Txtnrordene_LostFocus(sender As Object, e As EventArgs) Handles txtnrordene.LostFocus
        If txtnrordene.ReadOnly = True Then Exit Sub
        txtnrordene.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Focus highlights the field in light green and selects its whole text so typing replaces it.
    ''' The same pattern repeats for the invoice, control, txtna and linked-document fields below.
    ''' </summary>
    Private Sub Txtnrordene_GotFocus(sender As Object, e As EventArgs) Handles txtnrordene.GotFocus
        If txtnrordene.ReadOnly = True Then Exit Sub
        txtnrordene.BackColor = Color.LightGreen
        If txtnrordene.Text <> "" Then
            txtnrordene.SelectionStart = 0
            txtnrordene.SelectionLength = Len(txtnrordene.Text)
        End If
    End Sub
    Private Sub Txtnumfac_LostFocus(sender As Object, e As EventArgs) Handles txtnumfac.LostFocus
        If txtnumfac.ReadOnly = True Then Exit Sub
        txtnumfac.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtnumfac_GotFocus(sender As Object, e As EventArgs) Handles txtnumfac.GotFocus
        If txtnumfac.ReadOnly = True Then Exit Sub
        txtnumfac.BackColor = Color.LightGreen
        If txtnumfac.Text <> "" Then
            txtnumfac.SelectionStart = 0
            txtnumfac.SelectionLength = Len(txtnumfac.Text)
        End If
    End Sub
    Private Sub Txtcontrol_LostFocus(sender As Object, e As EventArgs) Handles txtcontrol.LostFocus
        If txtcontrol.ReadOnly = True Then Exit Sub
        txtcontrol.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtcontrol_GotFocus(sender As Object, e As EventArgs) Handles txtcontrol.GotFocus
        If txtcontrol.ReadOnly = True Then Exit Sub
        txtcontrol.BackColor = Color.LightGreen
        If txtcontrol.Text <> "" Then
            txtcontrol.SelectionStart = 0
            txtcontrol.SelectionLength = Len(txtcontrol.Text)
        End If
    End Sub
    Private Sub Txtna_LostFocus(sender As Object, e As EventArgs) Handles txtna.LostFocus
        If txtna.ReadOnly = True Then Exit Sub
        txtna.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtna_GotFocus(sender As Object, e As EventArgs) Handles txtna.GotFocus
        If txtna.ReadOnly = True Then Exit Sub
        txtna.BackColor = Color.LightGreen
        If txtna.Text <> "" Then
            txtna.SelectionStart = 0
            txtna.SelectionLength = Len(txtna.Text)
        End If
    End Sub
    Private Sub Txtnvinculotne_LostFocus(sender As Object, e As EventArgs) Handles txtnvinculotne.LostFocus
        If txtnvinculotne.ReadOnly = True Then Exit Sub
        txtnvinculotne.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtnvinculotne_GotFocus(sender As Object, e As EventArgs) Handles txtnvinculotne.GotFocus
        If txtnvinculotne.ReadOnly = True Then Exit Sub
        txtnvinculotne.BackColor = Color.LightGreen
        If txtnvinculotne.Text <> "" Then
            txtnvinculotne.SelectionStart = 0
            txtnvinculotne.SelectionLength = Len(txtnvinculotne.Text)
        End If
    End Sub
    ''' <summary>
    ''' txtotr and txtflt are forced to 0 when their text is not numeric, and then SumarCompra
    ''' recomputes the totals.
    ''' </summary>
    Sub RecalcularAll()
        If IsNumeric(txtotr.Text) = False Then txtotr.Text = 0
        If IsNumeric(txtflt.Text) = False Then txtflt.Text = 0

        Dim i0 As Short
        Dim dRowCantidad As Double = 0
        Dim A00 As Short = DbProductos.Rows.Count - 1
        For i0 = 0 To A00
        Next
        SumarCompra()
    End Sub

    Private Sub cmbcriterio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbcriterio.SelectedIndexChanged
        ' Changes made by code, while the combo box lacks focus, are ignored, so setting the text
        ' in code does not re-run the search.
        If cmbcriterio.Focused = False Then Exit Sub
        ' The text is stored in lbl26 as a code: 1 for "Aplicada al Inventario", 2 for "Aplicada
        ' parcialmente", 0 for "Sin Aplicar al Inventario" and 3 for anything else. Button7 is
        ' then clicked to use it.
        If cmbcriterio.Text = "Aplicada al Inventario" Then
            lbl26.Text = 1
        ElseIf cmbcriterio.Text = "Aplicada parcialmente" Then
            lbl26.Text = 2
        ElseIf cmbcriterio.Text = "Sin Aplicar al Inventario" Then
            lbl26.Text = 0
        Else
            lbl26.Text = 3
        End If
        Button7.PerformClick()
    End Sub

    ''' <summary>
    ''' Applies the purchase to inventory now by calling AplicarEstaCompraAqui(0); it needs at least
    ''' one product line and a purchase number.
    ''' </summary>
    Private Sub AplicarDeInmediatoAlInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AplicarDeInmediatoAlInventarioToolStripMenuItem.Click
        If DbProductos.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = "" Then Exit Sub
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            ' An applied status blocks this only when LimitarEdit is False; editing an applied
            ' purchase sets LimitarEdit True, which allows it to be re-applied here.
            If LimitarEdit = False Then
                MsgBox("¡Esta compra ya está aplicada!", MsgBoxStyle.Exclamation, "Imposible continuar")
                Exit Sub
            End If
        End If
        ' When AplicarCompraalFinalizar is on, immediate application is refused while the day's
        ' state reads "Iniciado".
        If AplicarCompraalFinalizar = True And Main.Lblestado.Text = "Iniciado" Then
            MsgBox("¡No puede Aplicar esta compra mientras el día este Iniciado!", MsgBoxStyle.Exclamation, "Aplicación no autorizada por estado del día")
            Exit Sub
        End If
        ' PreAplicado only triggers a warning; the application still goes ahead.
        If PreAplicado = True Then
            MsgBox("¡Esta compra no incluirá existencias al inventario, ya que fue previamente cargada al ser recepcionada!", MsgBoxStyle.Information, "Las existencias no se incluirán en el inventario")
        End If

        If AplicarEstaCompraAqui(0) = True Then
            MsgBox("¡Compra aplicada satisfactoriamente!", MsgBoxStyle.Information, "Compras")
        Else
            MsgBox("¡No se pudo aplicar la compra!", MsgBoxStyle.Exclamation, "Surgieron errores al aplicar la compra")
        End If
    End Sub


    ''' <summary>
    ''' Calls AplicarEstaCompraAqui(1): the document data is applied now and the products at the end
    ''' of the day, as the message below tells the user.
    ''' </summary>
    Private Sub AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Click
        If DbProductos.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = "" Then Exit Sub
        ' Unlike immediate apply, this path refuses any applied status and any LimitarEdit True,
        ' so a purchase reopened from an applied state cannot take the deferred route.
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            MsgBox("¡Esta compra ya está aplicada!", MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        If LimitarEdit = True Then
            MsgBox("¡No esta autorizado para Aplicar esta compra!", MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If

        ' With AplicarCompraalFinalizar on, a day already marked "Finalizado" would leave no end
        ' of day to wait for, so the user is sent to immediate apply instead.
        If AplicarCompraalFinalizar = True And Main.Lblestado.Text = "Finalizado" Then
            MsgBox("¡No puede usar esta opción si el día ya esta finalizado, Aplique inmediatamente!", MsgBoxStyle.Exclamation, "Aplicación no autorizada por estado del día")
            Exit Sub
        End If
        If PreAplicado = True Then
            MsgBox("¡Esta compra no incluirá existencias al inventario, ya que fue previamente cargada al ser recepcionada!", MsgBoxStyle.Information, "Las existencias no se incluirán en el inventario")
        End If
        MsgBox("Si aplica esta opción toda la información del documento se aplicará de inmediato pero los productos se aplicarán automaticamente al finalizar el día", MsgBoxStyle.Information, "Aplicación Retrasada de Compra")

        If AplicarEstaCompraAqui(1) = True Then
            MsgBox("¡Compra aplicada satisfactoriamente!", MsgBoxStyle.Information, "Compras")
        Else
            MsgBox("¡No se pudo aplicar la compra!", MsgBoxStyle.Exclamation, "Surgieron errores al aplicar la compra")
        End If
    End Sub
End Class
