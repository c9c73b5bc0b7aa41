' Runs the expense (gastos) document screen of this form. It checks whether a document number
' already exists for a provider, handles the toolbar actions for new, edit and delete, and keeps
' the date, condition and exchange-rate fields in step. It also moves focus with Enter from field
' to field, renumbers references, and fills the lists when the form loads. Every database call
' goes through the shared CoN, MyCommand, MyAdapter and MyData objects from the imported modules,
' so each method opens its own connection and closes it again. btnaplica.Enabled serves as the
' "document being edited" flag that blocks the toolbar actions, Crear is 0 for new and 1 for edit,
' and LblCompran holds the reference of the loaded expense.
Imports Clinicas.Module1
Imports Clinicas.ModMain

Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when lista_compras has at least one row with this document number and this
    ''' provider. A failed connection, an exception and no match all return False, so a caller
    ''' cannot tell an error from "not found".
    ''' </summary>
    Private Function VerificarSiExisteoNoDocCompra(ByVal inlndoc As String, ByVal inlidprov As Integer) As Boolean
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return False
        End If
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' Parameters are cleared before and after the query because MyCommand is shared, and a
            ' leftover @numerof from another caller would make AddWithValue fail.
            MyCommand.Parameters.Clear()
            ' Only the document number is passed as a parameter. The provider id is an Integer, so
            ' it is joined into the text as a number.
            MyCommand.CommandText = "select buy_doc from lista_compras where buy_numerof=@numerof and buy_idprov=" & inlidprov & ";"
            MyCommand.Parameters.AddWithValue("@numerof", inlndoc)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim BuleRett As Boolean = False

            If MyData.Rows.Count > 0 Then

                BuleRett = True

            End If

            ' The connection is closed on both the success path and the Catch path, since
            ' ConectaLe opened it at the start.
            Call CN_Close(CoN)

            Return BuleRett

        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same check as VerificarSiExisteoNoDocCompra, but against lista_gastos with gnumerof and
    ''' gidprov. It gives the same False for a connection failure, an error or no match.
    ''' </summary>
    Private Function VerificarSiExisteoNoDocGasto(ByVal inlndoc As String, ByVal inlidprov As Integer) As Boolean
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return False
        End If
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.Parameters.Clear()
            MyCommand.CommandText = "select gref from lista_gastos where gnumerof=@numerof and gidprov=" & inlidprov & ";"
            MyCommand.Parameters.AddWithValue("@numerof", inlndoc)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim BuleRett As Boolean = False

            If MyData.Rows.Count > 0 Then

                BuleRett = True

            End If

            Call CN_Close(CoN)

            Return BuleRett

        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts a new expense. If btnaplica is enabled, a document is already being edited, so the
    ''' click is ignored. Crear = 0 marks the later save as a creation.
    ''' </summary>
    Private Sub Tlnew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlnew.Click
        If btnaplica.Enabled = True Then Exit Sub
        Main.UpdateHeres()
        Crear = 0
        LIMPIAR_tODOS()
        RellenarIva(Iva1, Iva2, Iva3, 0)
        TabControl1.SelectTab(1)
        LockAll(True)
        ' Sets the defaults: the first document type, "Forma Libre", "Contado" and the local
        ' currency. They are set before DeterminaElCambio so that the rate is worked out for the
        ' local currency.
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        cmbcaracteristicas.Text = "Forma Libre"
        cmbcondicion.Text = "Contado"
        txttasacambio.Text = ""
        cmbtipomenda.Text = Mone.ToString ' tomamos la moneda local descrita en la empresa
        DeterminaElCambio()
        btnfin.Enabled = True
        Button10.Enabled = True
        btnaplica.Enabled = True
        ' When ListadodeCuentas returns False, CreateCgastosAuto is called so that the expense
        ' account list is not left empty.
        If Not ListadodeCuentas() Then Call CreateCgastosAuto()

        lbldoc1.Text = "Documento No fiscal"
        Label32.Text = "Total Gastos " & Mone.ToString
        Label31.Text = "Total Gastos " & Monex1.ToString
        chknodeducible.CheckState = CheckState.Unchecked
        TabControl2.SelectTab(0)
        Button10.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the loaded expense. It needs a loaded reference and no edit in progress, and it
    ''' stops if retentions or payments are linked to the reference.
    ''' </summary>
    Private Sub tlkill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlkill.Click
        If btnaplica.Enabled = True Then Exit Sub
        If LblCompran.Text = "" Then Exit Sub
        Dim BuleMsg As Short
        ' The confirmation reads columns 0 and 2 of grid row Slrow, so Slrow has to point at the
        ' row of the loaded expense.
        BuleMsg = MsgBox("¿Desea eliminar este Gasto / Servicio? " & vbNewLine & "Referencia: " & Dbcompra.Item(0, Slrow).Value & " - Numero # " & Dbcompra.Item(2, Slrow).Value, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar registro")

        If BuleMsg = vbNo Then Exit Sub

        If VerificarSiHayRetencionesVinculadosaReferencia(Val(LblCompran.Text)) Then

            MsgBox("¡Este documento tiene Retenciones vinculadas, para editar el mismo primero debe eliminar todas las retenciones vinculadas!", MsgBoxStyle.Exclamation, "Documento con Pagos Realizados")
            Exit Sub

        End If


        If VerificarSiHayPagosVinculadosaReferencia(Val(LblCompran.Text)) = True Then

            MsgBox("¡Este documento tiene Pagos realizados, para editar el mismo primero debe eliminar los pagos realizados!", MsgBoxStyle.Exclamation, "Documento con Pagos Realizados")
            Exit Sub

        End If

        Dim ovo As String
        Call Seguro(33, "Eliminar Gastos aplicado")
        ' HrespA is read right after Seguro(33). When it is False, nothing is deleted.
        If HrespA = False Then Exit Sub
        ovo = "DELETE FROM LISTA_GASTOS WHERE GREF=" & Val(LblCompran.Text)

        ' The lbcompras rows are deleted only if deleting the LISTA_GASTOS row succeeded.
        If CrearVarios(ovo, 0) = True Then
            ovo = "delete from lbcompras where lbref=" & Val(LblCompran.Text)
            Call CrearVarios(ovo, 1)
            MsgBox("¡Gasto eliminado satisfactoriamente!", MsgBoxStyle.Information, "Gastos y Servicios")
            Dim DevIDproBuy() As Integer
            Dim DevTipoDoc As Byte

            DevIDproBuy = DevIDCreditoSupplierAndMoneda(Val(txtidprov.Text), Val(LblCompran.Text))
            ' An array with more than one element means a credit was found. Element 0 is the
            ' credit id and element 1 is the document type.
            If DevIDproBuy.Length > 1 Then 'osea que hay datos'
                Dim DevIDCredSupp As Integer = DevIDproBuy(0)
                DevTipoDoc = DevIDproBuy(1)
                If BorraDeudaSupplier(DevIDCredSupp) = True Then
                    If Val(LblPedidoE.Text) > 0 Then
                        ' The type used to delete the order's payments comes from the document
                        ' type shown in cmbtipodoc, mapped by TipoDocCompraGastosINT and then
                        ' ConvertTipoDocForDeuda.
                        Dim Valtipo As Byte = ConvertTipoDocForDeuda(TipoDocCompraGastosINT(cmbtipodoc.Text))
                        Call Inst_Borrar_TodoslosPagosVinculadosPedido(Val(LblPedidoE.Text), Valtipo)
                    End If
                    MsgBox("¡Deuda pediente eliminada satisfactoriamente!", MsgBoxStyle.Information, "Cuentas por pagar")
                End If
            End If
        End If

        ' The grid is reloaded and the form cleared even when the first delete failed, once the
        ' user has passed the confirmation, the link checks and Seguro.
        Call CargarGastos(date1.Text, date2.Text, cmbmoving.Text)
        TabControl1.SelectTab(0)
        Call LIMPIAR_tODOS()
    End Sub

    Private Sub Txtemite_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtdateemite.ValueChanged

        ' With condition 0 the due date is copied from the emission date. Any other condition
        ' enables the due date for editing.
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            Me.txtdatevence.Value = Me.txtdateemite.Value
        Else
            txtdatevence.Enabled = True
        End If

        ' When the month and the year match, the apply date follows the emission date; otherwise an
        ' apply date the user moved to another month is kept.
        If Me.txtdateaplica.Value.Month = Me.txtdateemite.Value.Month And Me.txtdateaplica.Value.Year = Me.txtdateemite.Value.Year Then
            Me.txtdateaplica.Value = Me.txtdateemite.Value
        End If


    End Sub

    ''' <summary>
    ''' Leaving the number, control or txtna fields calls PreparaTipoDoc again, so the document-type
    ''' setup follows the latest values typed.
    ''' </summary>
    Private Sub Txtnumfac_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtnumfac.LostFocus
        Call PreparaTipoDoc()
    End Sub

    Private Sub Txtcontrol_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtcontrol.LostFocus
        Call PreparaTipoDoc()
    End Sub

    Private Sub Txtna_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtna.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes to txtnvinculotne only while it is enabled. Otherwise the emission date
            ' gets the focus.
            If txtnvinculotne.Enabled = True Then
                txtnvinculotne.Focus()
            Else
                txtdateemite.Focus()
            End If

        End If
    End Sub

    Private Sub Txtnvinculotne_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtnvinculotne.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.txtdateemite.Focus()
        End If
    End Sub

    Private Sub Txtna_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtna.LostFocus
        Call PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' This handler is bound to cmbgastos. Enter moves on to the description, and every other key
    ''' is replaced by Chr(0), so the account can only be picked from the list, never typed.
    ''' </summary>
    Private Sub cmbestado_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbgastos.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                txtdescribo.Focus()
            Case Else
                e.KeyChar = Chr(0)

        End Select

    End Sub

    Private Sub cmbgastos_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbgastos.SelectedIndexChanged
        ' The Focused guard stops changes made by code from opening the dialog. Only a selection
        ' made by the user reacts.
        If Not cmbgastos.Focused Then Exit Sub
        If cmbgastos.Text = "¡Personalizar la Cuenta!" Then
            ' The special entry "¡Personalizar la Cuenta!" is blanked before the modal CuentaCont
            ' dialog opens, so it never stays as the chosen account.
            cmbgastos.Text = ""
            CuentaCont.Text = "Listado de Cuentas y Gastos Empresariales"
            CuentaCont.ShowDialog()
        End If
    End Sub

    Private Sub Txtdescribo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdescribo.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes to the first taxable base when it is editable. Otherwise it goes to the
            ' exempt amount.
            If txtbase1.ReadOnly = False Then
                txtbase1.Focus()
            Else
                txtexento.Focus()
            End If
        End If
    End Sub

    Private Sub cmbcaracteristicas_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbcaracteristicas.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbcondicion.Focus()
        End If
    End Sub

    Private Sub cmbcaracteristicas_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbcaracteristicas.SelectedIndexChanged
        ' The Focused guard keeps PreparaTipoDoc from running when the value is set by code, for
        ' example while loading or clearing the form.
        If Not cmbcaracteristicas.Focused Then Exit Sub
        Call PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' Renumbers every expense whose gref is above the current "f" sequence value. It reads those
    ''' rows, newest date first, and gives each one a new reference in both LISTA_GASTOS and
    ''' lbcompras.
    ''' </summary>
    Private Sub EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.Click

        If btnaplica.Enabled = True Then Exit Sub

        Dim RessBalde As Short
        Dim ulti, ultiCount As Integer
        Dim TotalCount As Integer

        RessBalde = MsgBox("¿Desea ejecutar esta función de ajuste Referencias incorrectas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Ajustar registros")

        If RessBalde = vbNo Then Exit Sub

        ' HrespA is reset before Seguro(107), so a True left over from an earlier check cannot let
        ' this adjustment through.
        HrespA = False

        Call Seguro(107, "Ajuste de registro de referencias")
        If HrespA = False Then Exit Sub

        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' ulti is the current "f" sequence value. Only references above it are treated as needing
        ' an adjustment.
        ulti = Val(LoadSecuencial_Numbers("f"c))

        Try

            MyCommand.CommandText = "select gref from lista_gastos where gref > " & ulti & " order by gfecha Desc;"
            MyAdapter.SelectCommand = MyCommand
            pb1.Value = 0

            MyAdapter.Fill(MyData)
            ' Dbcompra is emptied here and not refilled by this method.
            Dbcompra.Rows.Clear()
            pb1.Maximum = MyData.Rows.Count
            TotalCount = 0

            If MyData.Rows.Count > 0 Then
                ' Jarra is declared with upper bound Rows.Count, one slot more than there are
                ' rows. That makes UBound(Jarra) - 1 in the second loop the last filled index.
                Dim Jarra(MyData.Rows.Count) As String
                For ultiCount = 0 To MyData.Rows.Count - 1
                    Jarra(ultiCount) = MyData.Rows(ultiCount).Item("gref").ToString
                    pb1.Value = ultiCount
                Next ultiCount

                Me.Refresh()
                pb1.Value = 0
                pb1.Maximum = UBound(Jarra)
                For ultiCount = 0 To UBound(Jarra) - 1
                    pb1.Value = ultiCount
                    If Jarra(ultiCount) <> "" Then
                        ' References get the next "f" sequence number in the order read, newest
                        ' date first, skipping numbers still held by rows not yet adjusted, and an
                        ' update counts only when CrearVarios reports success.
                        Dim NuevaRef As String = AumentarNumbers("f"c).ToString
                        Do While RefPendiente(Jarra, ultiCount + 1, NuevaRef)
                            NuevaRef = AumentarNumbers("f"c).ToString
                        Loop
                        ' The update matches gref as quoted text. lbcompras is updated only when
                        ' the LISTA_GASTOS update reports success, and only those successes add to
                        ' TotalCount.
                        If CrearVarios("Update LISTA_GASTOS Set gref ='" & NuevaRef & "' WHERE GREF='" & Jarra(ultiCount) & "';", 1) = True Then

                            Call CrearVarios("Update lbcompras Set lbref='" & NuevaRef & "' WHERE lbref='" & Jarra(ultiCount) & "';", 1)
                            TotalCount = TotalCount + 1

                        End If
                    End If
                Next ultiCount
                pb1.Value = 0
            End If
            CN_Close(CoN)

            ' The success message appears only when at least one reference was changed. When
            ' nothing matched, the method ends silently.
            If TotalCount > 0 Then

                MsgBox("¡Se ajustaron " & TotalCount & " Satisfactoriamente!", MsgBoxStyle.Information, "Gastos y Servicios")

            End If

        Catch ex As Exception
            ' Any exception closes the connection and leaves without a message. Updates already
            ' made stay in place.
            CN_Close(CoN)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when a later entry of Jarra, from index desde to the end, holds the same number
    ''' as nuevaRef. Entries are compared with Val, so "0101" and "101" count as equal, and empty or
    ''' unset slots are skipped. Example: with Jarra = {"103","101",""}, desde = 1 and nuevaRef
    ''' "101", Jarra(1) matches and the result is True, so the caller draws the next number.
    ''' </summary>
    Private Function RefPendiente(ByVal Jarra() As String, ByVal desde As Integer, ByVal nuevaRef As String) As Boolean
        For i As Integer = desde To UBound(Jarra)
            If Jarra(i) <> "" AndAlso Val(Jarra(i)) = Val(nuevaRef) Then Return True
        Next i
        Return False
    End Function

    Private Sub PictureBox2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseHover
        ' The tooltip text, title and icon are assigned on every hover, so they always match this
        ' picture even if tpl1 is shared with other controls.
        Dim strMensaje1 As String = "Indica la fecha de aplicación del Documento en el libro de Compras"
        'Texto del globo
        tpl1.SetToolTip(PictureBox2, strMensaje1)
        'Titulo del globo
        tpl1.ToolTipTitle = "Fecha de Registro"
        'Icono del globo
        tpl1.ToolTipIcon = ToolTipIcon.Info

    End Sub

    Private Sub cmbtipodoc_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbtipodoc.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbcaracteristicas.Focus()

        End If
    End Sub

    Private Sub cmbtipodoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtipodoc.SelectedIndexChanged
        ' Same Focused guard as the other combos: PreparaTipoDoc runs only for a change the user
        ' made.
        If Not cmbtipodoc.Focused Then Exit Sub
        Call PreparaTipoDoc()
    End Sub
    Private Sub cmbcondicion_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbcondicion.KeyPress
        If e.KeyChar = Chr(13) Then txtnumfac.Focus()
    End Sub

    Private Sub cmbcondicion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbcondicion.SelectedIndexChanged
        If Not cmbcondicion.Focused Then Exit Sub
        PreparaCondicion()
    End Sub
    ''' <summary>
    ''' Condition 1 lets the user set the due date. Any other condition forces the due date to the
    ''' emission date and locks it.
    ''' </summary>
    Private Sub PreparaCondicion()
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            Me.txtdatevence.Enabled = True
        Else
            Me.txtdatevence.Value = Me.txtdateemite.Value
            Me.txtdatevence.Enabled = False
        End If

    End Sub

    Private Sub cmbtipomenda_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        If e.KeyChar = Chr(13) Then txttasacambio.Focus()
    End Sub

    Private Sub cmbtipomenda_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtipomenda.SelectedIndexChanged
        If cmbtipomenda.Focused Then DeterminaElCambio()
    End Sub
    Private Sub Txttasacambio_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txttasacambio.KeyPress
        ' A period or comma is first passed through Cambiadecimales. Digits, backspace, Enter,
        ' comma and period are then let through, and every other key is dropped by setting it to
        ' Chr(0).
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), Chr(8), Chr(13), ","
                'permite que ingrese numeros, punto y de mas ya explicado
            Case "."
            Case Else
                'no permite nada que no esten mensionado arriba de un evento Keypres.chr(13)

                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then
            cmbgastos.Focus()
        End If

    End Sub

    Private Sub Txttasacambio_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.LostFocus
        ' Text that is not numeric is replaced by 0, so DeterminaElCambio always receives a
        ' number. The green highlight from GotFocus is also removed.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        If Me.txttasacambio.ReadOnly = False Then txttasacambio.BackColor = System.Drawing.SystemColors.Window
        Call DeterminaElCambio()
    End Sub

    Private Sub Txttasacambio_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.GotFocus
        ' All text is selected on entry so that typing replaces the old rate. The field turns
        ' green only when it is editable.
        If Me.txttasacambio.Text <> "" Then
            txttasacambio.SelectionStart = 0
            txttasacambio.SelectionLength = Len(txttasacambio.Text)
        End If
        If Me.txttasacambio.ReadOnly = False Then txttasacambio.BackColor = System.Drawing.Color.LightGreen
    End Sub

    Private Sub Txttasacambio_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.TextChanged
        ' Totals are recalculated only while the user is typing in the field, not when code writes
        ' the rate.
        If Me.txttasacambio.Focused Then Call Sumarcompra()
    End Sub

    ''' <summary>
    ''' Opens the loaded expense for editing and sets Crear = 1.
    ''' </summary>
    Private Sub Tledit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tledit.Click

        If btnaplica.Enabled = True Then Exit Sub
        If LblCompran.Text = "" Then Exit Sub
        Main.UpdateHeres()

        Crear = 1

        ' When some amount is already paid, a credit expense (condition 1) cannot be edited at
        ' all. A cash expense can be edited after a warning that past payments will not be
        ' changed.
        If CDbl(lblpagadodeuda.Text) > 0 Then
            '@ primero verificamos si el gasto es al contado o credito a credito no se puede editar
            If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                '@ si es a contado se puede editar un gasto con abonos realizados pero el mismo daria error si ya es a credito
                MsgBox("¡No puede editar un gasto a crédito si ya ha recibido pagos o abonos previos!", MsgBoxStyle.Exclamation, "Gasto modificado previamente")
                Exit Sub
            Else
                Dim RessBalde As Short = MsgBox("Los gastos de Contado o Credito pudiesen tener pagos y abonos previos, si modifica este gasto no se modificaran los pagos o movimientos previos del mismo, ¿desea continuar a pesar de la advertencia?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gasto a eliminar con posible pago previo")
                If RessBalde = vbNo Then Exit Sub
            End If
        End If

        TabControl1.SelectTab(1)
        LockAll(True)
        btnfin.Enabled = True
        Button10.Enabled = True
        btnaplica.Enabled = True
        PreparaTipoDoc()

        Call Verificar_legal()

        ' chkentra.Tag records whether the box was checked when editing began, as "SI" or an empty
        ' string.
        If chkentra.CheckState = CheckState.Checked Then
            chkentra.Tag = "SI"
        Else
            chkentra.Tag = ""
        End If

        If Not ListadodeCuentas() Then Call CreateCgastosAuto()

        Button10.Focus()


    End Sub

    Private Sub gastos_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblopcione.BackColor = MyColorDordaBex
        Label28.BackColor = MyColorDordaBex
        Main.UpdateHeres()

        Call InicioInforme()
        Me.date1.Text = CStr(CDate(eformatTime(Main.LblFecaja.Text)))
        Call RellenarIva(Iva1, Iva2, Iva3, 0)
        Me.cmbtipomenda.Items.Clear()
        Me.cmbtipomenda.Items.Add(Mone.ToString) ' moneda 1
        ' The second and third currencies are added only when they are set, so the list can hold
        ' one, two or three entries.
        If Monex1.ToString <> "" Then Me.cmbtipomenda.Items.Add(Monex1.ToString) ' moneda 2
        If Monex2.ToString <> "" Then Me.cmbtipomenda.Items.Add(Monex2.ToString) ' moneda 3
        Me.cmbtipomenda.Text = Mone.ToString
        Me.lblformat.Text = Mone.ToString
        Me.Label153.Text = Mone.ToString
        Me.Label11.Text = Mone.ToString
        Me.LblCompran.Text = ""

        Me.Label34.Text = IDpais.ToString
        Me.label48.Text = "Total Gasto " & Mone.ToString
        Me.Label32.Text = "Total Gastos " & Mone.ToString
        Me.Label31.Text = "Total Gastos " & Monex1.ToString
        Me.Label46.Text = "Total General"
        Me.tl1.Text = ""
        Me.pb1.Value = 0
        Me.Label42.Text = DevTaxNameSTR(5) ' cargamos el nombre dependiendo del pais'
        Me.Label44.Text = ""

        ' The IGTF total label is shown only for Venezuela. For every other country it stays
        ' empty.
        If MyCodeCountry = CodigosPaises.Vzla Then Me.Label44.Text = "Total IGTF"

        Me.cmbtipodoc.Items.Clear()

        ' The items are added in the index order 0, 1, 4, 5, 2, 3, so a list position in
        ' cmbtipodoc is not the same as the index given to TipoDocCompraGastosSTR.
        Me.cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(0)) 'FF
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(1)) ' NO Fiscales '
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(4)) ' boleto avion '
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(5)) ' imp. Adua
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(2)) ' NOTAS CREDITO '
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(3)) ' NOTAS DEBITO

        Me.cmbcaracteristicas.Items.Clear()
        Me.cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(0)) 'MSNORMAL '
        Me.cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(1)) 'MSMIXTA '
        Me.cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(2)) 'MSINTER '
        Me.cmbcaracteristicas.Text = DevolverCaracteristicasSTR(0)

        Me.date1.Text = Main.LblFecaja.Text
        Me.date2.Text = Main.LblFecaja.Text

        Me.cmbcondicion.Items.Clear()
        Me.cmbcondicion.Items.Add("Contado")
        Me.cmbcondicion.Items.Add("Crédito")
        Me.cmbcondicion.Text = "Contado"


        lblDefinition.Text = DevMonedaSTR(CuentasEnDivisasShort)

        Me.cmbmoving.Text = "MES ACTUAL"
        Call CargarGastos(Me.date1.Text, Me.date2.Text, "MES ACTUAL")
        Call ListadodeCuentasAqui()
        Me.cmbtiposall.Text = "0" & " - " & "Todos"
        Me.LockControlsbyIva()
        Me.Location = New Point(4, 6)
        ' A non-zero Tag carries a reference to open right away. The Tag is cleared once
        ' MontarCompraVisual succeeds, and kept when it fails.
        If Val(Me.Tag) <> 0 Then

            If MontarCompraVisual(Val(Me.Tag)) = True Then Me.Tag = ""

        End If


    End Sub

    Private Sub TodasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TodasToolStripMenuItem.Click
        Me.lblpordonde.Text = "Todos"
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        Me.lblpordonde.Text = "No fiscales"
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem4.Click
        Me.lblpordonde.Text = "Fiscales"
    End Sub

    ''' <summary>
    ''' One handler serves three menu items and copies the text of the clicked item into the filter
    ''' label.
    ''' </summary>
    Private Sub ContadoCredito_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContadoToolStripMenuItem.Click, CréditoToolStripMenuItem.Click, TodasToolStripMenuItem1.Click
        Me.lblContadoCredito.Text = CType(sender, ToolStripMenuItem).Text
    End Sub

    Private Sub ListadoGeneralToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListadoGeneralToolStripMenuItem.Click
        ' Printing is skipped when the grid has no rows.
        If Me.Dbcompra.Rows.Count = 0 Then Exit Sub
        Call Imprimirtodos(0, True)
    End Sub

    Private Sub ListadTotalizadoPorRubroToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListadTotalizadoPorRubroToolStripMenuItem.Click
        If Me.Dbcompra.Rows.Count = 0 Then Exit Sub
        If Me.cmbtiposall.Text <> 0 & " - " & "Todos" Then
            Me.cmbtiposall.Text = 0 & " - " & "Todos"
        End If
        If PreparaCosas(Me.date1.Text, Me.date2.Text, Me.cmbmoving.Text) = True Then Call Imprimirtodos(1, True)
    End Sub
End Class
