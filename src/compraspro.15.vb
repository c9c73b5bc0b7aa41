' Handles the saving, starting and cancelling of a purchase on this form, plus the keyboard
' filtering and recalculation of the numeric cost fields. Saving and cancelling both reset the
' form the same way: LIMPIAR_tODOS and SumarCompra run, the shared flags (TipTon, Indedicion,
' LimitarEdit, siloimporta) are cleared, the toolbar returns to "only New enabled", and
' CargarCompras reloads the list for the current month. Tlnueva_Click treats an enabled save
' button as a purchase in progress, so it relies on that reset to disable tlsalvar. The numeric
' boxes pass only digits and separators, move focus along a fixed chain on Enter, and recalculate
' through sumarImporta or SumarValorLocal. Most of them recalculate only while the user is typing
' in them.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

#Region "TERCIO QUE MANEJA LA BASE DE DATOS"
    Private Sub Tlsalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsalvar.Click
        ' A blank purchase number blocks the save before anything is stored.
        If lblcompran.Text = "" Then
            MsgBox("Debe incluir al menos un producto para almacenar la compra", MsgBoxStyle.Exclamation, "Datos incompletos") : Exit Sub
        End If
        ' A purchase flagged PreAplicado can never be stored through this button, whatever the
        ' other flags say.
        If PreAplicado = True Then
            MsgBox("¡No puede almacenar una compra por recepción Preaplicada al inventario!", MsgBoxStyle.Exclamation, "No puede almacenar una compra con esta condición") : Exit Sub
        End If
        ' Asks for confirmation only when editing is not limited. A return value of 7 is the "No"
        ' answer of MsgBox, which cancels the save.
        If LimitarEdit = False Then
            If MsgBox("¿Seguro que desea guardar esta compra Sin aplicar?", vbQuestion + vbYesNo, "Compras") = 7 Then Exit Sub
        End If
        Dim Esta As Boolean = False

        ' Val turns the label text into the purchase number, and the second argument is False. The
        ' form is reset only when this returns True. On failure all entered data stays on screen
        ' so the user can retry.
        Esta = AlmacenarDatosCompra(Val(lblcompran.Text), False)

        If Esta = True Then
            MsgBox("¡Compra guardada satisfactoriamente!", MsgBoxStyle.Information, "Compras de Productos")
            LIMPIAR_tODOS(True, True)
            SumarCompra()
            TabControl1.SelectTab(0)
            LockPanelPPal(True)
            tlremoveall.Enabled = False
            cmbivacompra.Text = ""
            cmbtipomenda.Text = Mone.ToString
            Button10.Enabled = False
            ' Leaves tlsalvar disabled and tlnueva enabled, which is the state Tlnueva_Click
            ' checks before it allows a new purchase.
            TipTon = False : sumarexis() : tlsalvar.Enabled = False : tlnueva.Enabled = True
            tlcancel.Enabled = False : tlaplicar.Enabled = False : tlkill.Enabled = False : tledit.Enabled = False : Indedicion = False : LimitarEdit = False : btnfinpaso1.Text = "Continuar con los productos"
            lbloldcode.Text = "" : lblref.Text = "" : txtdescribe.Text = "" : txttipo.Text = "" : lblcostoa.Text = 0 : lblcostob.Text = 0 : txtpr1.Text = 0 : txtpr2.Text = 0 : txtpr3.Text = 0 : txtpr4.Text = 0
            ' Clearing lblcompran also makes the first guard of this handler reject any further
            ' save until a new purchase number is set.
            lblivapventa.Text = "" : txtmide.Text = "" : lblcompran.Text = "" : lblmonedasem.Text = 0 : TipTon = False : siloimporta = False
            Functionpaneloc(0, False)
            cmbmoving.Text = "MES ACTUAL"
            ' Refreshes the purchase list with the date pickers and the "MES ACTUAL" mode set just
            ' above, so the saved purchase shows up.
            CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
        End If
    End Sub

    Private Sub Tlnueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlnueva.Click
        ' An enabled save button is taken as proof that a purchase is still open, so a new one is
        ' refused until it is saved or cancelled.
        If tlsalvar.Enabled = True Then MsgBox("¡Se esta ejecutando una compra actualmente!" & vbNewLine & "¡No puede ejecutar esta orden hasta finalizar la anterior!", MsgBoxStyle.Exclamation, "Compras") : Exit Sub

        Main.UpdateHeres()
        LIMPIAR_tODOS(True, True)
        SumarCompra()
        TabControl1.SelectTab(1)
        TabC2.SelectTab(0)
        ' Resets the unit factor to "1", the same value UNIDADESdER uses for "UNIDAD", so the form
        ' starts in single units.
        LockPanelPPal(False) : Indedicion = False : LimitarEdit = False : lblderiva.Text = "1" : chktipoprod.CheckState = CheckState.Checked
        Label56.Text = "Total Unidades"
        Nomodificar(LimitarUsuarios(1001))
        lblcompran.Text = ""
        sumarexis()
        ' The three dates are copied from the text of a label on Main through implicit conversion.
        ' That label must hold text that converts to a date, or the assignment throws.
        txtdateemite.Value = Main.LblFecaja.Text
        txtdatevence.Value = Main.LblFecaja.Text
        txtdateaplica.Value = Main.LblFecaja.Text
        tlkill.Enabled = False
        tlnueva.Enabled = False
        tlremoveall.Enabled = True
        tlremoveitem.Enabled = False
        tledititem.Enabled = False
        PreparaTipoDoc()
        PreparaAmbito()
        PreparaCondicion() : ExpePreciomenor = False
        tlcancel.Enabled = True
        LinkLabel1.Focus()
    End Sub

    Private Sub Txtderi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtderi.KeyPress
        ' Cambiadecimales maps either separator to the character code used from then on. The
        ' Select lets through only digits, backspace, Enter and separators. Anything else becomes
        ' ChrW(0), which drops the key, so typing "a" has no effect. Enter (13) survives the
        ' filter and moves focus to the next field in the chain.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.txtnaci.Focus()
    End Sub

    Private Sub Txtderi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtderi.TextChanged
        ' The focus test means code that sets this box's Text, such as the resets above, does not
        ' trigger sumarImporta. Only the user's own typing recalculates.
        If txtderi.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtajus2i_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtajus2i.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.TextBox4.Focus()
    End Sub

    Private Sub Txtajus2i_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtajus2i.TextChanged
        If txtajus2i.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.txtotr1.Focus()
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If TextBox4.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtfobi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfobi.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.txtfletei.Focus()
    End Sub

    Private Sub Txtfobi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfobi.TextChanged
        If txtfobi.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtfletei_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfletei.TextChanged
        If txtfletei.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtseguroi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtseguroi.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.txtajusti.Focus()
    End Sub

    Private Sub Txtseguroi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtseguroi.TextChanged
        If txtseguroi.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtajusti_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtajusti.TextChanged
        If txtajusti.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtotri_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtotri.TextChanged
        If txtotri.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtotr1_KeyPress1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtotr1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.txtotr2.Focus()
    End Sub

    Private Sub Txtotr1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtotr1.TextChanged
        If txtotr1.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    Private Sub Txtotr2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtotr2.TextChanged
        If txtotr2.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    ''' <summary>
    ''' Every typed character except Enter is discarded, so a unit can only be picked from the list.
    ''' Enter then moves on to the cost field.
    ''' </summary>
    Private Sub cmbunidas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbunidas.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then
            Me.txtcosto.Focus()
        End If
    End Sub

    Private Sub cmbunidas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbunidas.SelectedIndexChanged
        UNIDADESdER()
    End Sub

    ''' <summary>
    ''' Sets the unit factor and the quantity caption for the chosen unit. It does nothing until a
    ''' product code is loaded in lbloldcode.
    ''' </summary>
    Private Sub UNIDADESdER()
        If lbloldcode.Text = "" Then Exit Sub
        ' An empty unit sets the factor to "1" but skips the caption change and AplicarFormula,
        ' which run only in the Else branch.
        If cmbunidas.Text = "" Then
            lblderiva.Text = "1"
        Else
            If cmbunidas.Text = "UNIDAD" Then
                lblderiva.Text = "1"
                Me.Label56.Text = "Total Unidades"
            Else
                ' For any unit other than "UNIDAD", the caption becomes the unit name plus "S", so
                ' "CAJA" gives "Total CAJAS". Unless PrEdit is set, the empaque dialog then opens
                ' modally, with its existence at 0 and its title set to the unit name.
                If PrEdit = False Then
                    txtcosto.Focus()
                    Me.Label56.Text = "Total " & Me.cmbunidas.Text & "S"
                    empaque.myWay(0)
                    empaque.txtexistencia.Text = 0
                    empaque.Text = cmbunidas.Text
                    empaque.ShowDialog()
                End If
            End If
            'ACTUALIZO PRECIOS PORQUE PUDIERA EXISTIR UNA RELACION DE PRECIOS
            AplicarFormula() : sumarexis() : PrEdit = False
        End If
    End Sub

    Private Sub PredefinirBusquedaPorReferenciaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PredefinirBusquedaPorReferenciaToolStripMenuItem.Click
        ' Toggles the menu check and switches the search caption between "Código" and "Ref...".
        ' The check state is the only record of which mode is active.
        If PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Checked Then
            PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Unchecked
            Label6.Text = "Código"
        Else
            PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Checked
            Label6.Text = "Ref..."
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the code is free and False when it already exists. The loop reads column
    ''' index 2 of every DbProductos row without stopping early. If a row holds "A1",
    ''' comprobarCodigO("A1") returns False. An empty grid returns True for any code.
    ''' </summary>
    Public Function comprobarCodigO(ByVal cod As String) As Boolean
        Dim esta As Boolean = False
        For I = 0 To DbProductos.Rows.Count - 1 Step 1
            If DbProductos.Item(2, I).Value = cod Then esta = True
        Next
        If esta = True Then Return False Else Return True
    End Function

    ''' <summary>
    ''' Discards the current purchase with no confirmation and no saving. It repeats the post-save
    ''' reset, with three additions: it also calls LockProdts(True), clears txtpr5, and sets
    ''' lblmonedasem to "" instead of 0.
    ''' </summary>
    Private Sub Tlcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlcancel.Click
        LIMPIAR_tODOS(True, True)
        SumarCompra()
        LockPanelPPal(True) : LockProdts(True) : tlkill.Enabled = False : tlremoveall.Enabled = False
        cmbivacompra.Text = ""
        cmbtipomenda.Text = Mone.ToString
        Button10.Enabled = False
        TipTon = False : sumarexis() : tlsalvar.Enabled = False : tlnueva.Enabled = True
        tlcancel.Enabled = False : tlaplicar.Enabled = False : tledit.Enabled = False : Indedicion = False : LimitarEdit = False : btnfinpaso1.Text = "Continuar con los productos"
        lbloldcode.Text = "" : lblref.Text = "" : txtdescribe.Text = "" : lblmonedasem.Text = "" : txttipo.Text = "" : lblcostoa.Text = 0 : lblcostob.Text = 0 : txtpr1.Text = 0 : txtpr2.Text = 0 : txtpr3.Text = 0 : txtpr4.Text = 0
        txtpr5.Text = 0
        lblivapventa.Text = "" : txtmide.Text = "" : lblcompran.Text = "" : TipTon = False : siloimporta = False
        Functionpaneloc(0, False)
        cmbmoving.Text = "MES ACTUAL"
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
    End Sub

    ''' <summary>
    ''' truep sets read-only on the price, percentage, existence and deposit boxes, and is then
    ''' inverted for the Enabled properties. Passing True makes the boxes read-only and disables the
    ''' search, unit, cost, tax and add controls. Passing False does the reverse.
    ''' </summary>
    Private Sub LockProdts(ByVal truep As Boolean)
        txtprecio1.ReadOnly = truep : txtprecio2.ReadOnly = truep : txtprecio3.ReadOnly = truep : txtprecio4.ReadOnly = truep
        txtprecio5.ReadOnly = truep
        txtpr1.ReadOnly = truep : txtpr2.ReadOnly = truep : txtpr3.ReadOnly = truep : txtpr4.ReadOnly = truep
        txtpr5.ReadOnly = truep
        txtexistencia.ReadOnly = truep : txtdeposito1.ReadOnly = truep : txtdeposito2.ReadOnly = truep : txtdeposito3.ReadOnly = truep
        txtdeposito4.ReadOnly = truep : txtdeposito5.ReadOnly = truep : txtdeposito6.ReadOnly = truep : txtdeposito7.ReadOnly = truep
        txtdeposito8.ReadOnly = truep : txtdeposito9.ReadOnly = truep : txtdeposito10.ReadOnly = truep

        If truep = True Then
            truep = False
        Else
            truep = True
        End If
        mnuaddfileprod.Enabled = truep : txtsearch.Enabled = truep : Button2.Enabled = truep
        cmbunidas.Enabled = truep : btndescascade.Enabled = truep
        cmbivacompra.Enabled = truep : txtcosto.Enabled = truep
        lblivapventa.Enabled = truep : cmbmelocambia.Enabled = truep
        btnagregaprod.Enabled = truep : GrpLote.Enabled = truep : GrpTyC.Enabled = truep
        ' With KeepLock set, LockbyRestriccion runs after the unlock and forces the price,
        ' percentage and deposit boxes back to read-only. txtexistencia stays editable.
        If KeepLock = True Then LockbyRestriccion()
    End Sub

    ''' <summary>
    ''' Fixes cmbmelocambia on the profit-percentage mode and disables it. It makes every price,
    ''' percentage and deposit box read-only regardless of the current lock state.
    ''' </summary>
    Public Sub LockbyRestriccion() ' 22-1-2014
        cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia" : cmbmelocambia.Enabled = False
        txtprecio1.ReadOnly = True : txtprecio2.ReadOnly = True : txtprecio3.ReadOnly = True : txtprecio4.ReadOnly = True : txtprecio5.ReadOnly = True
        txtpr1.ReadOnly = True : txtpr2.ReadOnly = True : txtpr3.ReadOnly = True : txtpr4.ReadOnly = True : txtpr5.ReadOnly = True
        txtdeposito1.ReadOnly = True : txtdeposito2.ReadOnly = True : txtdeposito3.ReadOnly = True : txtdeposito4.ReadOnly = True : txtdeposito5.ReadOnly = True
        txtdeposito6.ReadOnly = True : txtdeposito7.ReadOnly = True : txtdeposito8.ReadOnly = True : txtdeposito9.ReadOnly = True : txtdeposito10.ReadOnly = True
    End Sub

    Private Sub Txtindirec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtindirec.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Chr(13) Then Me.Txtigtf.Focus()
    End Sub

    ''' <summary>
    ''' Unlike the other TextChanged handlers, this one has no focus check. SumarValorLocal
    ''' therefore also runs when code changes txtindirec.
    ''' </summary>
    Private Sub Txtindirec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtindirec.TextChanged
        SumarValorLocal()
    End Sub

    Private Sub Txtigtf_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txtigtf.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Enter), ",", "."
            Case Else : e.KeyChar = ChrW(0)
        End Select
        ' On Enter, focus goes to the import link when it is enabled. Otherwise btnfinpaso1 ends
        ' up focused, because the last Focus call wins.
        If e.KeyChar = Chr(13) Then
            If linklabelimporta.Enabled = True Then
                linklabelimporta.Focus()
            Else
                lbltotalr.Focus() : btnfinpaso1.Focus()
            End If
        End If
    End Sub

    Private Sub Txtigtf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtigtf.TextChanged
        If Txtigtf.Focused = False Then Exit Sub
        SumarValorLocal()
    End Sub
#End Region


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Showhelp1("compras", "")
    End Sub


    ''' <summary>
    ''' Picks the tax rate by comparing the label text with tax names 1 to 3 and writes it to
    ''' txteiva1. If lblivapventa equals DevTaxNameSTR(2), txteiva1 shows Iva2. Tax name 4 and any
    ''' unmatched text, including an empty label, both give 0.
    ''' </summary>
    Private Sub llenarCeldaIva()
        Dim Iva As Double = 0.0
        If lblivapventa.Text = DevTaxNameSTR(1) Then
            Iva = Iva1
        ElseIf lblivapventa.Text = DevTaxNameSTR(2) Then
            Iva = Iva2
        ElseIf lblivapventa.Text = DevTaxNameSTR(3) Then
            Iva = Iva3
        ElseIf lblivapventa.Text = DevTaxNameSTR(4) Then
            Iva = 0.0
        Else
            Iva = 0.0
        End If
        txteiva1.Text = Iva
    End Sub


End Class
