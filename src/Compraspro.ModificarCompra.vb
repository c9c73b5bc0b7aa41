' Handles the edit side of a purchase form. It recalculates fixed tax bases and their tax, filters
' keystrokes in the base inputs, picks a lot price, checks whether a supplier document number is
' already recorded, and moves a saved purchase into edit mode. Edit mode begins in tledit_Click,
' which sets LimitarEdit and KeepLock. The item edit and removal handlers read those flags before
' they touch the product grid db3. Every change to the grid is followed by GuardaCompraDatos and
' then SumarCompra, so the stored purchase and its totals match the rows left in the grid.
Imports System.Data
Imports System.Data.DataView
Imports MySql.Data.MySqlClient
Imports RestSharp
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the fixed-base adjustment panel from the six base inputs. Any input that is not
    ''' numeric counts as zero. Tax is computed only for bands 1 to 4 (base times rate, divided by
    ''' 100). Each discount is the band's original amount in lbl1..lbl5 or lblex minus the fixed
    ''' base. Example: basefix1 = 200, Iva1 = 16 and lbl1 = 250 give lblrp1 = 32 and txtdescuentog1
    ''' = 50. The original-amount labels and lbltfletes are read with CDbl without a numeric check,
    ''' so they must already hold numbers.
    ''' </summary>
    Public Sub ajustarfixes()
        Dim basefix1 As Double = 0
        Dim basefix2 As Double = 0
        Dim basefix3 As Double = 0
        Dim basefix4 As Double = 0
        ' A Double with no initializer starts at 0, so basefix5 behaves like the other bases when
        ' its box is not numeric.
        Dim basefix5 As Double
        Dim taxep As Double = 0
        If IsNumeric(Me.txtfixbase1.Text) = True Then basefix1 = CDbl(Me.txtfixbase1.Text)
        If IsNumeric(Me.txtfixbase2.Text) = True Then basefix2 = CDbl(Me.txtfixbase2.Text)
        If IsNumeric(Me.txtfixbase3.Text) = True Then basefix3 = CDbl(Me.txtfixbase3.Text)
        If IsNumeric(Me.txtfixbase4.Text) = True Then basefix4 = CDbl(Me.txtfixbase4.Text)
        If IsNumeric(Me.txtfixbase5.Text) = True Then basefix5 = CDbl(Me.txtfixbase5.Text)
        If IsNumeric(Me.txtfixexento.Text) = True Then taxep = CDbl(Me.txtfixexento.Text)

        'ajustes al descuento
        Me.lblrp1.Text = My_Formati((basefix1 * CDbl(Format(Iva1, "00.00"))) / 100, decTot, 1)
        Me.lblrp2.Text = My_Formati((basefix2 * CDbl(Format(Iva2, "00.00"))) / 100, decTot, 1)
        Me.lblrp3.Text = My_Formati((basefix3 * CDbl(Format(Iva3, "00.00"))) / 100, decTot, 1)
        Me.lblrp4.Text = My_Formati((basefix4 * CDbl(Format(Iva4, "00.00"))) / 100, decTot, 1)
        Me.txtdescuentog1.Text = My_Formati((CDbl(Me.lbl1.Text) - basefix1), decTot, 1)
        Me.txtdescuentog2.Text = My_Formati((CDbl(Me.lbl2.Text) - basefix2), decTot, 1)
        Me.txtdescuentog3.Text = My_Formati((CDbl(Me.lbl3.Text) - basefix3), decTot, 1)
        Me.txtdescuentog4.Text = My_Formati((CDbl(Me.lbl4.Text) - basefix4), decTot, 1)
        Me.txtdescuentog5.Text = My_Formati((CDbl(Me.lbl5.Text) - basefix5), decTot, 1)
        Me.txtdescuentogex.Text = My_Formati((CDbl(Me.lblex.Text) - taxep), decTot, 1)
        ' The total adds the four tax labels back from their formatted text. It therefore uses the
        ' amounts rounded to decTot decimals, not the raw products. Band 5 and the exempt amount
        ' add no tax, and freight is added as it stands.
        Me.lblnewajust.Text = My_Formati(basefix1 + basefix2 + basefix3 + basefix4 + basefix5 + taxep +
            CDbl(Me.lblrp1.Text) + CDbl(Me.lblrp2.Text) + CDbl(Me.lblrp3.Text) + CDbl(Me.lblrp4.Text) +
            CDbl(lbltfletes.Text), decTot, 1)
    End Sub
    ''' <summary>
    ''' Closes the adjustment panel, unlocks the tabs and recalculates the purchase totals.
    ''' </summary>
    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        Me.TabControl1.Enabled = True
        Me.flp.Hide()
        SumarCompra()
    End Sub

    ''' <summary>
    ''' Lets through only digits, decimal separators, backspace and Enter; any other key is replaced
    ''' with Chr(0). Enter moves focus along the chain base1, base2, base3, base4, base5, exento,
    ''' Button1.
    ''' </summary>
    Private Sub txtfixbase1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase1.KeyPress
        ' The separator is swapped before the Select runs. If Cambiadecimales returns a character
        ' that is not a separator, digit, backspace or Enter, the Case Else blanks it.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtfixbase2.Focus()
    End Sub
    Private Sub txtfixbase2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtfixbase3.Focus()
    End Sub
    Private Sub txtfixbase3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtfixbase4.Focus()
    End Sub
    Private Sub txtfixbase4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtfixbase5.Focus()
    End Sub
    Private Sub txtfixbase5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtfixbase5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtfixexento.Focus()
    End Sub

    ''' <summary>
    ''' The last input in the Enter chain: Enter from the exempt amount jumps to Button1, so a final
    ''' Enter can close the panel.
    ''' </summary>
    Private Sub txtfixexento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixexento.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then Button1.Focus()
    End Sub

    ''' <summary>
    ''' The Focused check limits recalculation to the user's own typing. Text that code assigns
    ''' while another control has focus does not trigger ajustarfixes.
    ''' </summary>
    Private Sub txtfixbase1_TextChanged(sender As Object, e As EventArgs) Handles txtfixbase1.TextChanged
        If Me.txtfixbase1.Focused = True Then ajustarfixes()
    End Sub

    Private Sub txtfixbase2_TextChanged(sender As Object, e As EventArgs) Handles txtfixbase2.TextChanged
        If Me.txtfixbase2.Focused = True Then ajustarfixes()
    End Sub

    Private Sub txtfixbase3_TextChanged(sender As Object, e As EventArgs) Handles txtfixbase3.TextChanged
        If Me.txtfixbase3.Focused = True Then ajustarfixes()
    End Sub

    Private Sub txtfixbase4_TextChanged(sender As Object, e As EventArgs) Handles txtfixbase4.TextChanged
        If Me.txtfixbase4.Focused = True Then ajustarfixes()
    End Sub

    Private Sub txtfixexento_TextChanged(sender As Object, e As EventArgs) Handles txtfixexento.TextChanged
        If Me.txtfixexento.Focused = True Then ajustarfixes()
    End Sub

    Private Sub txtfixbase5_TextChanged(sender As Object, e As EventArgs) Handles txtfixbase5.TextChanged
        If Me.txtfixbase5.Focused = True Then ajustarfixes()
    End Sub

    ''' <summary>
    ''' Runs only for a selection the user makes, not one set from code. The lot price comes from
    ''' lblpreciopN when the lot currency (copied from Label136) equals Mone. When the currency
    ''' differs, it comes from the editable txtprecioN. Any choice other than Precio 1 to 3 sets the
    ''' price to 0.
    ''' </summary>
    Private Sub cmbpricelote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbpricelote.SelectedIndexChanged
        If Me.cmbpricelote.Focused = False Then Exit Sub
        lblmonelote.Text = Label136.Text
        If cmbpricelote.Text = "Precio 1" Then
            Me.lblpreciolote.Text = lblpreciop1.Text
            If lblmonelote.Text <> Mone.ToString Then Me.lblpreciolote.Text = txtprecio1.Text
        ElseIf cmbpricelote.Text = "Precio 2" Then
            Me.lblpreciolote.Text = lblpreciop2.Text
            If lblmonelote.Text <> Mone.ToString Then Me.lblpreciolote.Text = txtprecio2.Text
        ElseIf cmbpricelote.Text = "Precio 3" Then
            Me.lblpreciolote.Text = lblpreciop3.Text
            If lblmonelote.Text <> Mone.ToString Then Me.lblpreciolote.Text = txtprecio3.Text
        Else
            Me.lblpreciolote.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when lista_compras has a row with this document number for this supplier.
    ''' A failed connection or any exception also returns False, which callers cannot tell apart
    ''' from "not found".
    ''' </summary>
    Private Function VerificarSiExisteoNoDoc(inlndoc As String, inlidprov As Integer) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        Try
            MyData = New DataTable
            ' MyCommand, MyAdapter and MyData are shared fields. Parameters are cleared before and
            ' after use so other queries on MyCommand do not inherit @numerof.
            MyCommand.Connection = CoN
            MyCommand.Parameters.Clear()
            ' The document number is passed as a parameter; the supplier id is an Integer and is
            ' concatenated directly.
            MyCommand.CommandText = "select buy_codigo from lista_compras where buy_numerof=@numerof and buy_idprov=" & inlidprov & ";"
            MyCommand.Parameters.AddWithValue("@numerof", inlndoc)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim reader As Boolean = False
            If MyData.Rows.Count > 0 Then reader = True

            CN_Close(CoN)
            Return reader
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function


    Private Sub mnuaddfileprod_Click(sender As Object, e As EventArgs) Handles mnuaddfileprod.Click
        FileCompras.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens a saved purchase for editing once the user confirms and passes a permission check. The
    ''' mode depends on the status text. An applied or partly applied purchase allows header edits
    ''' only: LimitarEdit is set, and product actions and save are disabled. An unapplied purchase
    ''' allows full editing, with KeepLock taken from LimitarUsuarios(1001). Both paths end by
    ''' preparing the combos and marking the purchase row with the current user and machine and
    ''' Buy_status = 1.
    ''' </summary>
    Private Sub tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        If Me.lblestaaplicada.Text = "Aplicada" Or Me.lblestaaplicada.Text = "Aplicada parcialmente" Or Me.lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            MsgBox("¡La compra ya esta aplicada, solo puede editar los datos del documento pero no de los productos!", MsgBoxStyle.Exclamation, "Compra aplicada")
            Dim ress As Int16 = MsgBox("¿Confirme que desea editar los datos básicos de esta compra Nro. " + Me.lblcompran.Text + " previamente aplicada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar compra Aplicada")
            If ress = vbNo Then Exit Sub
            ' HrespA is reset before Seguro, so a True left over from an earlier check cannot let
            ' this edit through. The code goes on only if HrespA is True after the call.
            HrespA = False
            Call Seguro(115, "Editar compra aplicada #" + Me.lblcompran.Text)
            If Not HrespA Then Exit Sub
            Indedicion = True
            LimitarEdit = True
            Me.lockPanelPPal(False)
            btnfinpaso1.Text = "Continuar para Almacenar"
            tlkill.Enabled = False
            tlnueva.Enabled = False
            tlaplicar.Enabled = False
            tlbaseajuste.Enabled = True
            LimitarEdit = True
            tlremoveall.Enabled = False
            tlremoveitem.Enabled = False
            tledititem.Enabled = False
            TabControl1.SelectTab(1)
            TabC2.SelectTab(0)
            ' The payments button is enabled only when the condition text maps to 0.
            If LoDevConditionINT(cmbcondicion.Text) = 0 Then btnpagos.Enabled = True
            tlsalvar.Enabled = False
        Else
            Dim ress As Int16 = MsgBox("¿Confirme que desea editar esta compra Nro. " + Me.lblcompran.Text + " Sin Aplicar?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar compra sin Aplicar")
            If ress = vbNo Then Exit Sub
            HrespA = False
            Call Seguro(115, "Editar compra #" + Me.lblcompran.Text)
            LimitarEdit = False
            If Not HrespA Then Exit Sub 'clave no validada
            LimitarEdit = False
            Indedicion = True
            btnfinpaso1.Text = "Continuar con los productos"
            ' A True result from LimitarUsuarios(1001) leaves KeepLock off and allows removals;
            ' False turns it on.
            Nomodificar(LimitarUsuarios(1001))
            Me.lockPanelPPal(False)
            LockProdts(False)
            tlaplicar.Enabled = True
            tlbaseajuste.Enabled = True
            tlremoveall.Enabled = True
            tlremoveitem.Enabled = False
            tledititem.Enabled = False
            TabControl1.SelectTab(1)
            If LoDevConditionINT(cmbcondicion.Text) = 0 Then btnpagos.Enabled = True
            tlsalvar.Enabled = True
        End If
        PreparaTipoDoc()
        PreparaCondicion()
        PreparaAmbito()
        tlcancel.Enabled = True
        ' User, machine and code are escaped with MySqlHelper.EscapeString, because they are
        ' concatenated into the SQL.
        CrearVarios("UPDATE lista_compras SET Buy_usuario ='" + MySqlHelper.EscapeString(UsuarioEnMemoriaTemporal) + "',buy_equipo ='" + MySqlHelper.EscapeString(Yosoy) + "',Buy_status=1 where buy_codigo='" + MySqlHelper.EscapeString(Me.lblcompran.Text) + "';", 0)
    End Sub

    ''' <summary>
    ''' Sets KeepLock to the opposite of truep. tlremoveitem and tlremoveall refuse to act while
    ''' KeepLock is True.
    ''' </summary>
    Private Sub Nomodificar(ByVal truep As Boolean)
        If truep Then
            KeepLock = False
        Else
            KeepLock = True
        End If
    End Sub
    Private Sub txtnvinculotne_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnvinculotne.KeyPress
        If e.KeyChar = Chr(13) Then Me.txtdateemite.Focus()
    End Sub

    ''' <summary>
    ''' Moves the selected grid row (slrow1) into the product edit fields and then drops it from the
    ''' grid. Buscar_producto_enCompras runs before the LimitarEdit check, so the lookup happens
    ''' even when editing is refused.
    ''' </summary>
    Private Sub tledititem_Click(sender As Object, e As EventArgs) Handles tledititem.Click
        If db3.Rows.Count < 1 Then Exit Sub
        Me.lbloldcode.Text = db3.Item(2, slrow1).Value
        Buscar_producto_enCompras(Me.lbloldcode.Text, 0)
        If LimitarEdit Then
            MsgBox("¡Existe una Limitante de seguridad para Editar esta compra!", MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        Me.lbltotexis.Text = db3.Item(1, slrow1).Value
        ' Non-numeric discount cells are overwritten with 0 in the grid itself, not only in the
        ' labels.
        If Not IsNumeric(db3.Item(22, slrow1).Value) Then db3.Item(22, slrow1).Value = 0
        If Not IsNumeric(db3.Item(44, slrow1).Value) Then db3.Item(44, slrow1).Value = 0
        If Not IsNumeric(db3.Item(45, slrow1).Value) Then db3.Item(45, slrow1).Value = 0
        If Not IsNumeric(db3.Item(46, slrow1).Value) Then db3.Item(46, slrow1).Value = 0

        Me.lbldesa.Text = db3.Item(22, slrow1).Value
        Me.lbldesb.Text = db3.Item(44, slrow1).Value
        Me.lbldesc.Text = db3.Item(45, slrow1).Value
        Me.lbldesd.Text = db3.Item(46, slrow1).Value
        Me.cmbivacompra.Text = db3.Item(23, slrow1).Value

        ' The cost comes from columns 4 and 6 when Label158 shows the base currency Mone, and from
        ' columns 7 and 9 otherwise.
        If Me.Label158.Text = Mone.ToString Then
            txtcosto.Text = CDbl(db3.Item(4, slrow1).Value)
            Me.lblcostofullMain.Text = CDbl(db3.Item(6, slrow1).Value)
        Else
            txtcosto.Text = CDbl(db3.Item(7, slrow1).Value)
            Me.lblcostofullMain.Text = CDbl(db3.Item(9, slrow1).Value)
        End If

        txtprecio1.Text = CDbl(db3.Item(10, slrow1).Value)
        txtpr1.Text = db3.Item(11, slrow1).Value
        txtprecio2.Text = CDbl(db3.Item(12, slrow1).Value)
        txtpr2.Text = db3.Item(13, slrow1).Value
        txtprecio3.Text = CDbl(db3.Item(14, slrow1).Value)
        txtpr3.Text = db3.Item(15, slrow1).Value
        txtprecio4.Text = CDbl(db3.Item(16, slrow1).Value)
        txtpr4.Text = db3.Item(17, slrow1).Value
        ' Price 5 and its paired value are zeroed when not numeric. Prices 1 to 4 go through CDbl
        ' with no such check.
        If Not IsNumeric(db3.Item(18, slrow1).Value) Then db3.Item(18, slrow1).Value = 0
        If Not IsNumeric(db3.Item(19, slrow1).Value) Then db3.Item(19, slrow1).Value = 0
        txtprecio5.Text = db3.Item(18, slrow1).Value
        txtpr5.Text = db3.Item(19, slrow1).Value

        txtexistencia.Text = db3.Item(28, slrow1).Value
        txtdeposito1.Text = db3.Item(29, slrow1).Value
        txtdeposito2.Text = db3.Item(30, slrow1).Value
        txtdeposito3.Text = db3.Item(31, slrow1).Value

        txtdeposito4.Text = db3.Item(48, slrow1).Value
        txtdeposito5.Text = db3.Item(49, slrow1).Value
        txtdeposito6.Text = db3.Item(50, slrow1).Value
        txtdeposito7.Text = db3.Item(51, slrow1).Value
        txtdeposito8.Text = db3.Item(52, slrow1).Value
        txtdeposito9.Text = db3.Item(53, slrow1).Value
        txtdeposito10.Text = db3.Item(54, slrow1).Value

        lblivapventa.Text = db3.Item(33, slrow1).Value
        ' An empty sale tax falls back to DevTaxNameSTR(0) when IsContribuyente is False, and to
        ' Iva1 when it is True.
        If lblivapventa.Text = "" Then
            If IsContribuyente = False Then
                lblivapventa.Text = DevTaxNameSTR(0)
            Else
                lblivapventa.Text = Iva1
            End If
        End If

        PrEdit = True
        ' An empty unit, or a unit with a non-numeric factor in column 35, resets the row to
        ' UNIDAD with factor 1.
        If db3.Item(34, slrow1).Value = "" Then
            cmbunidas.Text = "UNIDAD"
            lblderiva.Text = "1"
        Else
            cmbunidas.Text = db3.Item(34, slrow1).Value
            If IsNumeric(db3.Item(35, slrow1).Value) Then
                lblderiva.Text = db3.Item(35, slrow1).Value
            Else
                lblderiva.Text = "1"
                cmbunidas.Text = "UNIDAD"
            End If
        End If

        ' The product type box is checked only when column 36 compares equal to Nothing.
        If db3.Item(36, slrow1).Value = Nothing Then
            Me.chktipoprod.CheckState = CheckState.Checked
        Else
            Me.chktipoprod.CheckState = CheckState.Unchecked
        End If

        'fecha de vencimiento y lote
        Me.txtlote.Text = db3.Item(37, slrow1).Value
        ' The expiry date is copied only when the cell text is longer than 5 characters. Otherwise
        ' datelote keeps its previous value.
        If CStr(db3.Item(38, slrow1).Value).Length > 5 Then datelote.Value = db3.Item(38, slrow1).Value
        lblpreciolote.Text = 0
        If IsNumeric(db3.Item(41, slrow1).Value) = True Then lblpreciolote.Text = CDbl(db3.Item(41, slrow1).Value)
        lbltalla.Text = db3.Item(39, slrow1).Value
        lblcolor.Text = db3.Item(40, slrow1).Value

        tlremoveitem.Enabled = False
        tledititem.Enabled = False

        TabControl1.SelectTab(1)
        TabC2.SelectTab(1)

        ' The row is removed before GuardaCompraDatos and SumarCompra run. While its values sit in
        ' the edit fields, the item is therefore left out of both the saved purchase and the
        ' totals.
        db3.Rows.RemoveAt(slrow1)
        GuardaCompraDatos(lblcompran.Text)
        SumarCompra()
        AplicarFormula()
        CalculoPreciosVenta()
        txtcosto.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the selected row after checking LimitarEdit, then KeepLock, then asking the user. It
    ''' saves and recalculates afterwards, and disables remove-all once the grid is empty.
    ''' </summary>
    Private Sub tlremoveitem_Click(sender As Object, e As EventArgs) Handles tlremoveitem.Click
        If db3.Rows.Count < 1 Then Exit Sub
        If LimitarEdit Then
            MsgBox("¡Existe una Limitante de seguridad en su usuario para editar esta compra!", MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        If KeepLock Then
            MsgBox("¡No tiene acceso para Eliminar este producto!", MsgBoxStyle.Exclamation, "Sin privilegios administrativos")
            Exit Sub
        End If
        Dim ress As Int16 = MsgBox("Codigo # " & db3.Item(1, slrow1).Value & vbCrLf & "¿Confirme que desea eliminar este producto?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Compras")
        If ress = vbNo Then Exit Sub
        db3.Rows.RemoveAt(slrow1)
        tlremoveitem.Enabled = False
        GuardaCompraDatos(lblcompran.Text)
        SumarCompra()
        If db3.RowCount = 0 Then tlremoveall.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears every product row under the same checks as single removal, then saves the empty list
    ''' and recalculates the totals.
    ''' </summary>
    Private Sub tlremoveall_Click(sender As Object, e As EventArgs) Handles tlremoveall.Click
        If db3.Rows.Count < 1 Then Exit Sub
        If LimitarEdit Then
            MsgBox("¡Existe una Limitante de seguridad en su usuario para editar esta compra!", MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        If KeepLock Then
            MsgBox("¡No tiene acceso para Eliminar todos los productos!", MsgBoxStyle.Exclamation, "Sin privilegios administrativos")
            Exit Sub
        End If
        Dim ress As Int16 = MsgBox("¿Confirme que desea eliminar todos los productos de la compra?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar todos los productos de la Compra")
        If ress = vbNo Then Exit Sub
        db3.Rows.Clear()
        tlremoveall.Enabled = False
        GuardaCompraDatos(lblcompran.Text)
        SumarCompra()
    End Sub

    ''' <summary>
    ''' Restores the normal background on leaving the box; read-only boxes keep their own colour.
    ''' </summary>
    Private Sub txtnrordene_LostFocus(sender As Object, e As EventArgs) Handles txtnrordene.LostFocus
        If Me.txtnrordene.ReadOnly = True Then Exit Sub
        Me.txtnrordene.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Highlights the editable box in green and selects all of its text so typing replaces it; an
    ''' empty box gets no selection.
    ''' </summary>
    Private Sub txtnrordene_GotFocus(sender As Object, e As EventArgs) Handles txtnrordene.GotFocus
        If Me.txtnrordene.ReadOnly = True Then Exit Sub
        Me.txtnrordene.BackColor = Color.LightGreen
        If Me.txtnrordene.Text = "" Then Exit Sub
        txtnrordene.SelectionStart = 0
        txtnrordene.SelectionLength = Len(txtnrordene.Text)
    End Sub

    Private Sub txtnumfac_LostFocus(sender As Object, e As EventArgs) Handles txtnumfac.LostFocus
        If Me.txtnumfac.ReadOnly = True Then Exit Sub
        Me.txtnumfac.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Same highlight-and-select-all behaviour for the invoice number box.
    ''' </summary>
    Private Sub txtnumfac_GotFocus(sender As Object, e As EventArgs) Handles txtnumfac.GotFocus
        If Me.txtnumfac.ReadOnly = True Then Exit Sub
        Me.txtnumfac.BackColor = Color.LightGreen
        If Me.txtnumfac.Text = "" Then Exit Sub
        txtnumfac.SelectionStart = 0
        txtnumfac.SelectionLength = Len(txtnumfac.Text)
    End Sub

    ''' <summary>
    ''' Resets the control number box to the window colour on leaving, unless it is read-only.
    ''' </summary>
    Private Sub txtcontrol_LostFocus(sender As Object, e As EventArgs) Handles txtcontrol.LostFocus
        If Me.txtcontrol.ReadOnly = True Then Exit Sub
        Me.txtcontrol.BackColor = SystemColors.Window
    End Sub
End Class
