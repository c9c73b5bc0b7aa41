' Drives the purchase form's save, new and cancel toolbar actions, the keystroke filters and
' recalculation on the cost and import fields, the choice of unit of measure, and the locking of
' product-entry controls. The toolbar Enabled flags hold the form's state. A purchase counts as in
' progress while tlsalvar is enabled, and tlnueva refuses to start another until it is not. Saving
' and cancelling both end with the same reset: they clear the form, lock the panels, leave only
' New enabled and reload the purchase list for "MES ACTUAL". Most numeric fields share one
' pattern: KeyPress admits digits, separators, Backspace and Enter, and Enter moves focus along a
' fixed chain. TextChanged recalculates only while the field has focus, so text set from code
' triggers no recalculation.
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub tlsalvar_Click(sender As Object, e As EventArgs) Handles tlsalvar.Click
        ' An empty lblcompran blocks the save, and AlmacenarCompra below receives this same text,
        ' so nothing is ever stored under an empty purchase number.
        If lblcompran.Text = "" Then
            MsgBox("Debe incluir al menos un producto para almacenar la compra", MsgBoxStyle.Exclamation, "Datos incompletos")
            Exit Sub
        End If

        ' The PreAplicado check comes before any confirmation or write, so a pre-applied reception
        ' is rejected with nothing touched.
        If PreAplicado Then
            MsgBox("¡No puede almacenar una compra por recepción Preaplicada al inventario!", MsgBoxStyle.Exclamation, "No puede almacenar una compra con esta condición")
            Exit Sub
        End If

        Dim s As Integer
        ' With LimitarEdit set, the save goes ahead without asking. Otherwise the user must
        ' confirm storing the purchase unapplied, and No leaves before anything is written.
        If LimitarEdit = True Then
        Else
            s = MsgBox("¿Seguro que desea guardar esta compra Sin aplicar?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Compras")
            If s = MsgBoxResult.No Then Exit Sub
        End If

        Dim rui As Boolean = False

        ' rui holds AlmacenarCompra's result for this purchase number, and only a True result runs
        ' the form reset below.
        rui = AlmacenarCompra(lblcompran.Text, False)

        ' Under LimitarEdit the ledger step runs with the document type converted by
        ' TipoDocCompraGastosINT. It sits outside the If rui block, so it runs whatever
        ' AlmacenarCompra returned.
        If LimitarEdit Then
            AplicaLibroCompras(True, TipoDocCompraGastosINT(cmbtipodoc.Text))
        End If

        ' This reset closely follows tlcancel_Click, so a saved purchase and a cancelled one leave
        ' the form in nearly the same state. A change to one sequence usually belongs in the other
        ' too.
        If rui Then
            MsgBox("¡Compra guardada satisfactoriamente!", vbInformation + vbOKOnly, "Compras de Productos")
            LIMPIAR_tODOS(True, True)
            SumarCompra()
            TabControl1.SelectTab(0)
            lockPanelPPal(True)

            tlremoveall.Enabled = False
            cmbivacompra.Text = ""
            cmbtipomenda.Text = Mone.ToString
            Button10.Enabled = False
            TipTon = False
            sumarexis()
            ' Only tlnueva stays enabled. That is the idle state tlnueva_Click tests through
            ' tlsalvar.Enabled.
            tlsalvar.Enabled = False
            tlnueva.Enabled = True
            tlcancel.Enabled = False
            tlaplicar.Enabled = False
            tlkill.Enabled = False
            tledit.Enabled = False
            Indedicion = False
            LimitarEdit = False

            btnfinpaso1.Text = "Continuar con los productos"
            LimitarEdit = False

            lbloldcode.Text = ""
            lblref.Text = ""
            txtdescribe.Text = ""
            txttipo.Text = ""
            lblcostoa.Text = 0
            lblcostob.Text = 0
            Label152.Text = 0
            txtpr1.Text = 0
            txtpr2.Text = 0
            txtpr3.Text = 0
            txtpr4.Text = 0

            lblivapventa.Text = Nothing
            txtmide.Text = ""

            lblcompran.Text = Nothing

            lblmonedasem.Text = 0
            TipTon = False
            siloimporta = False

            functionpaneloc(0, False)

            ' cmbmoving is set first because CargarCompras takes its text as an argument, together
            ' with the date range and Val(lbl26.Text), which gives 0 when the label isn't numeric.
            cmbmoving.Text = "MES ACTUAL"
            CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
        End If
    End Sub
    Private Sub tlnueva_Click(sender As Object, e As EventArgs) Handles tlnueva.Click
        ' tlsalvar.Enabled serves as the "purchase in progress" flag, so a new purchase cannot
        ' wipe one that can still be saved.
        If tlsalvar.Enabled = True Then
            MsgBox("¡Se esta ejecutando una compra actualmente!" & vbNewLine & "¡No puede ejecutar esta orden hasta finalizar la anterior!", vbOKOnly + vbExclamation, "Compras")
            Exit Sub
        End If

        ' The form and its totals are cleared before switching to the entry tab and unlocking the
        ' main panel, so the new purchase starts from zero totals.
        LIMPIAR_tODOS(True, True)
        SumarCompra()
        TabControl1.SelectTab(1)
        TabC2.SelectTab(0)
        lockPanelPPal(False)
        Indedicion = False
        LimitarEdit = False
        ' The unit factor "1" and the "Total Unidades" caption match what UNIDADESdER sets for the
        ' plain "UNIDAD" choice.
        lblderiva.Text = "1"
        chktipoprod.CheckState = CheckState.Checked
        Label56.Text = "Total Unidades"
        Nomodificar(LimitarUsuarios(1001))
        lblcompran.Text = Nothing

        sumarexis()
        ' The three dates come from Main.LblFecaja's text through implicit conversion to Date, so
        ' a label text that isn't a valid date throws here.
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
        PreparaCondicion()
        tlcancel.Enabled = True
        LinkLabel1.Focus()
    End Sub
    Private Sub txtderi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtderi.KeyPress
        ' Period and comma first go through Cambiadecimales, and its result is used as a character
        ' code. The Select then keeps '0' to '9' (codes 48 to 57), Backspace, Enter, comma and
        ' period, and overwrites KeyChar for any other key.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        ' Enter moves focus from txtderi to txtnaci.
        If e.KeyChar = vbCr Then
            txtnaci.Focus()
        End If
    End Sub
    Private Sub txtderi_TextChanged(sender As Object, e As EventArgs) Handles txtderi.TextChanged
        ' The focus test limits recalculation to user typing, so sumarImporta doesn't fire when
        ' code fills or clears this box.
        If txtderi.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtajus2i_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtajus2i.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        ' This handler and the next two form the Enter chain txtajus2i, then TextBox4, then
        ' txtotr1, then txtotr2.
        If e.KeyChar = vbCr Then
            TextBox4.Focus()
        End If
    End Sub
    Private Sub txtajus2i_TextChanged(sender As Object, e As EventArgs) Handles txtajus2i.TextChanged
        If txtajus2i.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = vbCr Then
            txtotr1.Focus()
        End If
    End Sub
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        If TextBox4.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtfobi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfobi.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        ' Enter moves focus from txtfobi to txtfletei.
        If e.KeyChar = vbCr Then
            txtfletei.Focus()
        End If
    End Sub
    Private Sub txtfobi_TextChanged(sender As Object, e As EventArgs) Handles txtfobi.TextChanged
        If txtfobi.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtfletei_TextChanged(sender As Object, e As EventArgs) Handles txtfletei.TextChanged
        If txtfletei.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtseguroi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtseguroi.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        ' Enter moves focus from txtseguroi to txtajusti.
        If e.KeyChar = vbCr Then
            txtajusti.Focus()
        End If
    End Sub
    Private Sub txtseguroi_TextChanged(sender As Object, e As EventArgs) Handles txtseguroi.TextChanged
        If txtseguroi.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtajusti_TextChanged(sender As Object, e As EventArgs) Handles txtajusti.TextChanged
        If txtajusti.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtotri_TextChanged(sender As Object, e As EventArgs) Handles txtotri.TextChanged
        If txtotri.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtotr1_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles txtotr1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = vbCr Then
            txtotr2.Focus()
        End If
    End Sub
    Private Sub txtotr1_TextChanged(sender As Object, e As EventArgs) Handles txtotr1.TextChanged
        If txtotr1.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub txtotr2_TextChanged(sender As Object, e As EventArgs) Handles txtotr2.TextChanged
        If txtotr2.Focused Then
            sumarImporta()
        End If
    End Sub
    Private Sub cmbunidas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbunidas.KeyPress
        ' Every typed key except Enter is overwritten, so the unit is picked from the list and
        ' never typed in. Enter jumps to txtcosto.
        Select Case e.KeyChar
            Case vbCr
            Case Else : e.KeyChar = ""
        End Select
        If e.KeyChar = vbCr Then
            txtcosto.Focus()
        End If
    End Sub
    Private Sub cmbunidas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbunidas.SelectedIndexChanged
        UNIDADESdER()
    End Sub
    ''' <summary>
    ''' Nothing happens until a product code is loaded in lbloldcode. An empty unit sets the factor
    ''' to "1" and exits before AplicarFormula, sumarexis and the PrEdit reset.
    ''' </summary>
    Private Sub UNIDADESdER()
        If lbloldcode.Text = "" Then Exit Sub
        If cmbunidas.Text = "" Then
            lblderiva.Text = "1"
            Exit Sub
        End If
        If cmbunidas.Text = "UNIDAD" Then
            lblderiva.Text = "1"
            Label56.Text = "Total Unidades"
        Else
            ' For a packaging unit, the empaque dialog opens modally with stock 0 and the unit as
            ' its title, unless PrEdit is set. The caption adds an S, so "CAJA" becomes "Total
            ' CAJAS".
            If PrEdit = False Then
                txtcosto.Focus()
                Label56.Text = "Total " & cmbunidas.Text & "S"
                empaque.myWay(0)
                empaque.txtexistencia.Text = 0
                empaque.Text = cmbunidas.Text
                empaque.ShowDialog()
            End If
        End If
        ' The formula and stock sums are recalculated after the factor or dialog step, and
        ' clearing PrEdit means the dialog is skipped for one unit change only.
        AplicarFormula()
        sumarexis()
        PrEdit = False
    End Sub
    Private Sub PredefinirBusquedaPorReferenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PredefinirBusquedaPorReferenciaToolStripMenuItem.Click
        ' Each click flips the check state, and Label6 shows "Ref..." while the option is checked
        ' and "Código" while it is not.
        If PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Checked Then
            PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Unchecked
            Label6.Text = "Código"
        Else
            PredefinirBusquedaPorReferenciaToolStripMenuItem.CheckState = CheckState.Checked
            Label6.Text = "Ref..."
        End If
    End Sub
    ''' <summary>
    ''' Compares cod with column index 2 of every db3 row and keeps scanning after a match. It
    ''' returns False if any row matches and True otherwise, including when the grid is empty.
    ''' Example: cod "A1" with row 3 holding "A1" returns False.
    ''' </summary>
    Function comprobarCodigO(cod As String) As Boolean
        Dim e As Boolean = False
        For IFRM = 0 To db3.Rows.Count - 1
            If db3.Item(2, IFRM).Value = cod Then e = True
        Next
        If e Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Cancel does the same reset as a successful save, but it also locks the product fields,
    ''' disables btnpagos, clears txtpr5 and sets lblmonedasem to "" rather than 0.
    ''' </summary>
    Private Sub tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        LIMPIAR_tODOS(True, True)
        SumarCompra()
        lockPanelPPal(True)
        LockProdts(True)
        tlkill.Enabled = False
        tlremoveall.Enabled = False
        cmbivacompra.Text = ""
        cmbtipomenda.Text = Mone.ToString
        Button10.Enabled = False
        TipTon = False
        sumarexis()
        tlsalvar.Enabled = False
        tlnueva.Enabled = True
        tlcancel.Enabled = False
        tlaplicar.Enabled = False
        tledit.Enabled = False
        Indedicion = False
        LimitarEdit = False

        btnfinpaso1.Text = "Continuar con los productos"
        LimitarEdit = False

        lbloldcode.Text = ""
        lblref.Text = ""
        txtdescribe.Text = ""
        lblmonedasem.Text = ""
        txttipo.Text = ""
        lblcostoa.Text = 0
        lblcostob.Text = 0
        Label152.Text = 0
        txtpr1.Text = 0
        txtpr2.Text = 0
        txtpr3.Text = 0
        txtpr4.Text = 0
        txtpr5.Text = 0

        lblivapventa.Text = Nothing
        txtmide.Text = ""

        lblcompran.Text = Nothing

        TipTon = False
        btnpagos.Enabled = False
        siloimporta = False

        functionpaneloc(0, False)

        cmbmoving.Text = "MES ACTUAL"
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
    End Sub
    ''' <summary>
    ''' truep first sets ReadOnly on the price, margin, stock and deposit boxes. It is then inverted
    ''' to drive Enabled on the entry controls, so True both makes the fields read-only and disables
    ''' the buttons.
    ''' </summary>
    Private Sub LockProdts(truep As Boolean)
        txtprecio1.ReadOnly = truep
        txtprecio2.ReadOnly = truep
        txtprecio3.ReadOnly = truep
        txtprecio4.ReadOnly = truep
        txtprecio5.ReadOnly = truep
        txtpr1.ReadOnly = truep
        txtpr2.ReadOnly = truep
        txtpr3.ReadOnly = truep
        txtpr4.ReadOnly = truep
        txtpr5.ReadOnly = truep
        txtexistencia.ReadOnly = truep
        txtdeposito1.ReadOnly = truep
        txtdeposito2.ReadOnly = truep
        txtdeposito3.ReadOnly = truep
        txtdeposito4.ReadOnly = truep
        txtdeposito5.ReadOnly = truep
        txtdeposito6.ReadOnly = truep
        txtdeposito7.ReadOnly = truep
        txtdeposito8.ReadOnly = truep
        txtdeposito9.ReadOnly = truep
        txtdeposito10.ReadOnly = truep
        ' After this inversion, truep means "enabled", the opposite of its meaning in the ReadOnly
        ' block above.
        If truep Then truep = False Else truep = True
        mnuincluirpeso.Enabled = truep
        mnuaddfileprod.Enabled = truep
        txtsearch.Enabled = truep
        Button2.Enabled = truep
        cmbunidas.Enabled = truep
        btndescascade.Enabled = truep
        cmbivacompra.Enabled = truep
        txtcosto.Enabled = truep
        lblivapventa.Enabled = truep
        cmbmelocambia.Enabled = truep
        btnagregaprod.Enabled = truep
        grplote.Enabled = truep
        grptyc.Enabled = truep
        ' LockbyRestriccion runs last, so with KeepLock set the prices, margins and deposits stay
        ' read-only even when LockProdts(False) unlocks everything else.
        If KeepLock Then
            LockbyRestriccion()
        End If
    End Sub

    ''' <summary>
    ''' Fixes cmbmelocambia on the profit-percentage mode and disables it. It also makes the price,
    ''' margin and deposit boxes read-only and disables weight entry, but leaves txtexistencia as it
    ''' is.
    ''' </summary>
    Public Sub LockbyRestriccion()
        cmbmelocambia.Text = "Definiendo el Porcentaje de Ganancia"
        cmbmelocambia.Enabled = False
        txtprecio1.ReadOnly = True
        txtprecio2.ReadOnly = True
        txtprecio3.ReadOnly = True
        txtprecio4.ReadOnly = True
        txtprecio5.ReadOnly = True
        txtpr1.ReadOnly = True
        txtpr2.ReadOnly = True
        txtpr3.ReadOnly = True
        txtpr4.ReadOnly = True
        txtpr5.ReadOnly = True
        txtdeposito1.ReadOnly = True
        txtdeposito2.ReadOnly = True
        txtdeposito3.ReadOnly = True
        txtdeposito4.ReadOnly = True
        txtdeposito5.ReadOnly = True
        txtdeposito6.ReadOnly = True
        txtdeposito7.ReadOnly = True
        txtdeposito8.ReadOnly = True
        txtdeposito9.ReadOnly = True
        txtdeposito10.ReadOnly = True
        mnuincluirpeso.Enabled = False
    End Sub

    Private Sub txtindirec_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtindirec.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = vbCr Then
            txtigtf.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the neighbouring fields, this TextChanged handler has no focus test, so any text
    ''' change, including one made from code, calls SumarValorLocal.
    ''' </summary>
    Private Sub txtindirec_TextChanged(sender As Object, e As EventArgs) Handles txtindirec.TextChanged
        SumarValorLocal()
    End Sub
    Private Sub txtigtf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtigtf.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = vbCr Then
            ' Enter goes to linklabelimporta when it is enabled. Otherwise focus passes through
            ' lbltotalr and ends on btnfinpaso1.
            If linklabelimporta.Enabled Then
                linklabelimporta.Focus()
            Else
                lbltotalr.Focus()
                btnfinpaso1.Focus()
            End If
        End If
    End Sub
    Private Sub txtigtf_TextChanged(sender As Object, e As EventArgs) Handles txtigtf.TextChanged
        If txtigtf.Focused Then
            SumarValorLocal()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        showhelp1("compras", "")
    End Sub
    ''' <summary>
    ''' Tests lblivapventa against tax names 1 to 4 from DevTaxNameSTR in that order. The first
    ''' match picks Iva1 to Iva4, so if two names are equal the lower index wins. No match,
    ''' including an empty label, gives 0. The percentage goes into txteiva1 as text.
    ''' </summary>
    Private Sub llenarCeldaIva()
        Dim porcent As Double = 0

        If lblivapventa.Text = DevTaxNameSTR(1) Then
            porcent = Iva1
        ElseIf lblivapventa.Text = DevTaxNameSTR(2) Then
            porcent = Iva2
        ElseIf lblivapventa.Text = DevTaxNameSTR(3) Then
            porcent = Iva3
        ElseIf lblivapventa.Text = DevTaxNameSTR(4) Then
            porcent = Iva4
        Else
            porcent = 0
        End If

        txteiva1.Text = porcent
    End Sub

End Class
