' Runs the payment screen of a sale. It shows or hides each payment method according to a profile
' and sends menu items and buttons to the payment entry routine. It switches between cash and
' credit sales, computing a credit due date from the register date. It opens the shared discount
' and surcharge dialog with a computed base, and looks up patient and letter records to fill the
' form. Several handlers act only when their control has focus, so code that sets those controls
' doesn't rerun their reset logic. SumaPagos recomputes the totals after each change of sale type
' or payment mode, and before the discount or surcharge dialog opens.
Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form
    Private Sub tladjuntar_Click(sender As Object, e As EventArgs) Handles tladjuntar.Click
        Dim openDialog As New OpenFileDialog
        openDialog.Title = "Adjuntar Archivo para Enviar"
        openDialog.Filter = "Todos los archivos (*.*) |*.*"
        Try
            ' The label is cleared before the dialog opens, so cancelling or a failure leaves no
            ' attachment path behind.
            lbladjuntar.Text = ""
            If openDialog.ShowDialog() = DialogResult.OK Then
                lbladjuntar.Text = openDialog.FileName
            End If
        Catch ex As Exception
            lbladjuntar.Text = ""
            Return
        End Try
    End Sub
    Private Sub txttelcaja_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttelcaja.KeyPress
        ' Chr(13) is Enter. When the contribuyente combo is disabled (LockClientesAqui(True) does
        ' that), focus skips straight to the email box.
        If e.KeyChar = Chr(13) Then
            If cmbcontribuye.Enabled Then
                cmbcontribuye.Focus()
            Else
                txtemail.Focus()
            End If
        End If
    End Sub
    Private Sub cmbidentifica_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbidentifica.KeyPress
        If e.KeyChar = Chr(13) Then
            txtrifcaja.Focus()
        End If
    End Sub
    Private Sub cmbcontribuye_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbcontribuye.KeyPress
        If e.KeyChar = Chr(13) Then
            txtemail.Focus()
        End If
    End Sub
    Private Sub txtemail_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtemail.KeyPress
        If e.KeyChar = Chr(13) Then
            txtcipaciente.Focus()
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The surcharge dialog is the same FrmDesc form used for discounts. Its caption tells
        ' which operation it is performing.
        If Max_ReC Then
            FrmDesc.Text = "Recargos"
            ' Entered payments are cleared and the base is set every time. The percentage and
            ' amount are prefilled only when a surcharge percentage already exists.
            ClearPagos()
            ClearParametros()
            Call SumaPagos()
            ' lblrper holds the surcharge percentage already applied. Its companion amount comes
            ' from lblrecar.
            If CDbl(lblrper.Text) > 0 Then
                FrmDesc.txtporcent.Text = Format(CDbl(lblrper.Text), "0.00")
                FrmDesc.txtbsespecific.Text = lblrecar.Text
            End If
            ' Only the subtotal is checked with IsNumeric. The discount and surcharge labels are
            ' converted without a check.
            If IsNumeric(ventas.LBLSUBtotal.Text) Then
                'CAlculo Real Del valor Base
                FrmDesc.lblbasecalculo.Text = My_Formati(CDbl(ventas.LBLSUBtotal.Text) - CDbl(ventas.lbldesc.Text) - CDbl(ventas.lblrecarga.Text), decTot, 0)
            End If
            FrmDesc.ShowDialog()
        End If
    End Sub
    Private Sub BtnDescuento_Click(sender As Object, e As EventArgs) Handles BtnDescuento.Click
        ' Order rule: a discount can't be added once a surcharge exists, because the surcharge
        ' base depends on the discount.
        If CDbl(lblrecar.Text) > 0 Then
            MsgBox("¡El descuento debe ir antes del recargo!", MsgBoxStyle.Exclamation, "Descuento antes del recargo")
            Return
        End If
        ' When SiDctoGlobalSobreDcTOUni is set, a global discount is refused if any per-product
        ' discount is already on the sale.
        If SiDctoGlobalSobreDcTOUni Then
            If CDbl(ventas.lbldesproTot.Text) > 0 Then
                MsgBox("¡No esta permitido aplicar un descuento Global sobre una venta con descuento por productos ya aplicado!", MsgBoxStyle.Exclamation, "Ya existe un descuento por productos en la venta")
                Return
            End If
        End If
        If MdescU Then
            ' HrespA is reset before Seguro(41, "") runs, so a True left over from an earlier call
            ' can't let this discount through. The code goes on only if HrespA is True afterwards.
            HrespA = False
            Seguro(41, "")
            Call Me.SendToBack()
            If Not HrespA Then Exit Sub
        End If
        ' A Max_des of zero or less disables discounts completely.
        If Max_des > 0 Then
            FrmDesc.Text = "Descuentos"
            ' Unlike the surcharge base, the discount base is the plain subtotal.
            FrmDesc.lblbasecalculo.Text = ventas.LBLSUBtotal.Text
            If CDbl(lblprd.Text) > 0 Then
                FrmDesc.txtporcent.Text = Format(CDbl(lblprd.Text), "0.00")
                FrmDesc.txtbsespecific.Text = lbldesc1.Text
            End If
            ClearPagos()
            ClearParametros()
            Call SumaPagos()
            FrmDesc.ShowDialog()
        Else
            MsgBox("¡Los descuentos han sido deshabilitados!", MsgBoxStyle.Exclamation, "Porcentaje de descuento = 0")
        End If
    End Sub
    Private Sub btnmoredata_Click(sender As Object, e As EventArgs) Handles btnmoredata.Click
        ' For any MyCodeCountry other than 170 the click does nothing.
        If MyCodeCountry <> 170 Then Exit Sub
        completardatos.Text = "Definir Datos extras"
        completardatos.lblaq.Text = LBLEXTRADATOS.Text
        completardatos.ShowDialog()
    End Sub
    Private Sub InformaCambioOtrasMonedas()
        ' All three labels are blanked first, so no stale conversion stays on screen when
        ' PvpEnOtraMOneda is off.
        Me.Label1.Text = "" 'MONEDA 1 PERSONALIZADA
        Me.Label43.Text = ""
        Label50.Text = ""
        If PvpEnOtraMOneda Then
            ' The total, paid and change amounts are each converted with the Monex1 rate from
            ' DevMonedaValorcambioDeCobroDBL and formatted to decTot decimals.
            Me.Label1.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(CDbl(lblfinal.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
            Me.Label43.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(CDbl(lblpagado.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
            Me.Label50.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(CDbl(lblcambio.Text), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), decTot, 1)
        End If
    End Sub
    Private Sub txtprif_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcipaciente.KeyPress
        Select Case e.KeyChar
            ' Digits, backspace, Enter, dash and the listed letter ranges pass through. Any other
            ' key is replaced by Chr(0), which discards the keystroke.
            Case "0"c To "9"c, Chr(8), Chr(13), "-"c
            Case "c"c To "z"c, "A"c To "Z"c
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then
            ' After a lookup, an empty name means no patient matched. Focus then goes to the name
            ' box for manual entry; otherwise it jumps ahead to the intervention field.
            If Not txtcipaciente.Text = "" Then
                PagosPacientes(txtcipaciente.Text, True)
            End If
            If txtpnombre.Text = "" Then
                txtpnombre.Focus()
                Exit Sub
            End If
            txtinterv.Focus()
        End If
    End Sub

    Friend Sub PagosPacientes(ByVal bfind As String, ByVal op As Boolean)
        'op ->true=cedula false=idpaciente
        If bfind = "" Then Exit Sub
        ' Dashes and dots are removed from the search text. For example, "V-12.345.678" becomes
        ' "V12345678".
        bfind = Replace(bfind, "-", "", 1)
        bfind = Replace(Trim(bfind), ".", "", 1)
        ' If the connection can't be opened, the lookup is skipped and the form keeps its current
        ' values.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Sub
        End If
        ' MyData, MyCommand, MyAdapter and CoN are shared, so the parameters are cleared before
        ' each reuse.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        If op Then
            ' The stored crif also has its dashes removed in SQL. A number saved with or without
            ' dashes therefore matches the normalised search text.
            MyCommand.CommandText = "select cid, crif, cnombre, chistoria  from pacientes where replace(crif,'-','') = @bfind;"
        Else
            MyCommand.CommandText = "select cid, crif, cnombre, chistoria  from pacientes where cid = @bfind;"
        End If
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' Only the first matching row is used. The id box is rewritten with the stored crif in
            ' upper case, and Label12 receives the patient id.
            If MyData.Rows.Count > 0 Then
                txtpnombre.Text = ""
                txtphistoria.Text = ""
                Label12.Text = ""
                txtcipaciente.Text = MyData.Rows(0).Item("crif").ToString.ToUpper
                txtpnombre.Text = MyData.Rows(0).Item("cnombre").ToString.ToUpper
                txtphistoria.Text = MyData.Rows(0).Item("chistoria").ToString.ToUpper
                Label12.Text = MyData.Rows(0).Item("Cid").ToString.ToUpper
            Else
                ' With no match, the name, history and id are cleared, but the typed id text is
                ' kept.
                txtpnombre.Text = ""
                txtphistoria.Text = ""
                Label12.Text = ""
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub
    Friend Sub CartasFind(ByVal bfind As String)
        If bfind = "" Then Exit Sub

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Sub
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        MyCommand.CommandText = "select AVAL, AIDPACIEnTE, afecha, vfecha, ainterviene, aseguro from acartas where aval = @bfind;"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' When no letter matches, the fields keep whatever they held, unlike the patient
            ' lookup, which clears them.
            If MyData.Rows.Count > 0 Then
                txtcartaemite.Text = MyData.Rows(0).Item("afecha").ToString.ToUpper
                ' The expiry date is parsed, formatted as a general date, parsed again and turned
                ' back into text. The shown text therefore follows the current culture's date
                ' format. If parsing fails, the catch leaves the emission date already filled in.
                txtcartavence.Text = CStr(CDate(FormatDateTime(CDate(MyData.Rows(0).Item("vfecha").ToString.ToUpper), DateFormat.GeneralDate)))
                txtinterv.Text = MyData.Rows(0).Item("ainterviene").ToString.ToUpper
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub
    Private Sub txtpnombre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpnombre.KeyPress
        If e.KeyChar = Chr(13) Then txtphistoria.Focus()
    End Sub

    Private Sub txtphistoria_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtphistoria.KeyPress
        If e.KeyChar = Chr(13) Then txtinterv.Focus()
    End Sub
    Private Sub txtinterv_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtinterv.KeyPress
        If e.KeyChar = Chr(13) Then
            txtcarta.Focus()
        End If

    End Sub
    Private Sub txtcarta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcarta.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The letter is looked up only when its box has text. Enter still moves focus on to
            ' the emission date.
            If Not txtcarta.Text = "" Then
                CartasFind(txtcarta.Text)
            End If
            txtcartaemite.Focus()
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ListaClientes.Text = "Listado de Pacientes"
        ListaClientes.chkopcion.Text = "Agregar Resultados a Pagos"
        ListaClientes.TextBox1.Focus()
        ' The patient list opens modelessly, so this form stays usable while the list is open.
        ListaClientes.Show()
    End Sub
    Private Sub cmbagrupada_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbagrupada.SelectedIndexChanged
        ' The Focused check limits PrepareAgrupa to user selections. Code that sets the index
        ' doesn't trigger it.
        If cmbagrupada.Focused Then PrepareAgrupa()
    End Sub
    Private Sub mnuntesi_Click(sender As Object, e As EventArgs) Handles mnuntesi.Click
        Dim mes As Short = MsgBox("¿Desea Emitir una nota de Entrega y postergar la facturación?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Facturación Postergada")
        ' MsgBox returns MsgBoxResult; 7 is No, which cancels. Yes calls FacturarLegal(2).
        If mes = 7 Then Exit Sub
        FacturarLegal(2)
    End Sub
    ''' <summary>
    ''' True locks the client data: the text boxes become read-only and the three combos are
    ''' disabled. False does the opposite. The parameter is inverted because ReadOnly and Enabled
    ''' have opposite meanings.
    ''' </summary>
    Public Sub LockClientesAqui(ByVal falsep As Boolean)
        txtnombrecaja.ReadOnly = falsep
        txtdircaja.ReadOnly = falsep
        txtemail.ReadOnly = falsep
        txttelcaja.ReadOnly = falsep
        If falsep Then
            falsep = False
        Else
            falsep = True
        End If
        cmbcontribuye.Enabled = falsep
        cmbidentifica.Enabled = falsep
        cmbjuridica.Enabled = falsep
    End Sub
    Private Sub txtrifcaja_TextChanged(sender As Object, e As EventArgs) Handles txtrifcaja.TextChanged
        ' sieditar is set only for typing by the user, not when code fills the id.
        If txtrifcaja.Focused Then
            sieditar = True
        End If
    End Sub
    ''' <summary>
    ''' Mode 0 enables Nu1 and uses its value as the day count. Modes 1, 2 and 3 use fixed terms of
    ''' 10, 15 and 30 days and disable Nu1. Any other mode only disables Nu1. Setting Nu1.Value
    ''' fires Nu1_ValueChanged, which computes the same date again.
    ''' </summary>
    Public Sub ChanguesFechistas(ByVal al1 As Short)
        Nu1.Enabled = False
        If al1 = 0 Then
            Nu1.Enabled = True
            ' The due date is the register date in Main.LblFecaja plus the number of days. For
            ' example, with Nu1 at 15 the due date is fifteen days after the register date.
            Me.lblfechavence.Text = CStr(DateAdd(DateInterval.Day, Convert.ToDouble(Nu1.Value), CDate(eformatTime(Main.LblFecaja.Text))))
        ElseIf al1 = 1 Then
            Me.lblfechavence.Text = CStr(DateAdd(DateInterval.Day, 10, CDate(eformatTime(Main.LblFecaja.Text))))
            Nu1.Value = 10
        ElseIf al1 = 2 Then
            Me.lblfechavence.Text = CStr(DateAdd(DateInterval.Day, 15, CDate(eformatTime(Main.LblFecaja.Text))))
            Nu1.Value = 15
        ElseIf al1 = 3 Then
            Me.lblfechavence.Text = CStr(DateAdd(DateInterval.Day, 30, CDate(eformatTime(Main.LblFecaja.Text))))
            Nu1.Value = 30
        End If
    End Sub
    ''' <summary>
    ''' Each payment method is shown, together with its panel and menu item, only when its profile
    ''' parameter is nonzero. Contador counts how many are shown. mnumedio1, the credit option, is
    ''' always visible.
    ''' </summary>
    Public Sub CargarProfilePagos(ByVal Elperfil As String)
        Dim otros As Boolean
        Dim Contador As Short
        mnumedio1.Visible = True

        otros = DevuelveParametroCobroyPago(1, Elperfil) <> 0
        pnlcash.Visible = otros
        mnumedio2.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(12, Elperfil) <> 0
        pnlotrmon.Visible = otros
        mnumedio3.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(9, Elperfil) <> 0
        pnltrans.Visible = otros
        mnumedio4.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(11, Elperfil) <> 0
        pnlpmovil.Visible = otros
        mnumedio5.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(2, Elperfil) <> 0
        pnltdebit.Visible = otros
        mnumedio6.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(3, Elperfil) <> 0
        pnltcredit.Visible = otros
        mnumedio7.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(8, Elperfil) <> 0
        pnlcheques.Visible = otros
        mnumedio8.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(7, Elperfil) <> 0
        pnlsaldoafav.Visible = otros
        mnumedio9.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(10, Elperfil) <> 0
        pnlretenciones.Visible = otros
        mnumedio10.Visible = otros
        If otros Then Contador = Contador + 1

        otros = DevuelveParametroCobroyPago(5, Elperfil) <> 0
        pnlinternacional.Visible = otros
        mnumedio11.Visible = otros
        If otros Then Contador = Contador + 1

        ' With no method enabled, the error panel is shown. This method never hides it.
        If Contador = 0 Then
            pnlerrorpagos.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The index for DevMedioPagoSTR differs from the one used by ClickEnBotton and by
    ''' InformarPago. Each menu item takes the same index as the button it presses, so both show the
    ''' same text.
    ''' </summary>
    Public Sub RellenarBotonesText()
        btncash.Text = bralania.DevMedioPagoSTR(1)
        btnespecial.Text = bralania.DevMedioPagoSTR(5)
        btnothers.Text = bralania.DevMedioPagoSTR(4)
        btnpmovil.Text = bralania.DevMedioPagoSTR(9)

        btndebit.Text = bralania.DevMedioPagoSTR(2)
        btnvisa.Text = bralania.DevMedioPagoSTR(3)
        btncheque.Text = bralania.DevMedioPagoSTR(6)
        btnsaldo.Text = bralania.DevMedioPagoSTR(7)
        btnrettax.Text = bralania.DevMedioPagoSTR(8)
        btninternacional.Text = bralania.DevMedioPagoSTR(12)

        mnumedio1.Text = bralania.DevMedioPagoSTR(0)
        mnumedio2.Text = bralania.DevMedioPagoSTR(1)
        mnumedio3.Text = bralania.DevMedioPagoSTR(5)
        mnumedio4.Text = bralania.DevMedioPagoSTR(4)
        mnumedio5.Text = bralania.DevMedioPagoSTR(9)

        mnumedio6.Text = bralania.DevMedioPagoSTR(2)
        mnumedio7.Text = bralania.DevMedioPagoSTR(3)
        mnumedio8.Text = bralania.DevMedioPagoSTR(6)
        mnumedio9.Text = bralania.DevMedioPagoSTR(7)
        mnumedio10.Text = bralania.DevMedioPagoSTR(8)
        mnumedio11.Text = bralania.DevMedioPagoSTR(12)

    End Sub
    Private Sub mnumedio1_Click(sender As Object, e As EventArgs) Handles mnumedio1.Click
        ClickEnBotton(0)
    End Sub
    Private Sub mnumedio2_Click(sender As Object, e As EventArgs) Handles mnumedio2.Click
        ClickEnBotton(1)
    End Sub

    Private Sub mnumedio3_Click(sender As Object, e As EventArgs) Handles mnumedio3.Click
        ClickEnBotton(2)
    End Sub

    Private Sub mnumedio4_Click(sender As Object, e As EventArgs) Handles mnumedio4.Click
        ClickEnBotton(3)
    End Sub

    Private Sub mnumedio5_Click(sender As Object, e As EventArgs) Handles mnumedio5.Click
        ClickEnBotton(4)
    End Sub

    Private Sub mnumedio6_Click(sender As Object, e As EventArgs) Handles mnumedio6.Click
        ClickEnBotton(5)
    End Sub

    Private Sub mnumedio7_Click(sender As Object, e As EventArgs) Handles mnumedio7.Click
        ClickEnBotton(6)
    End Sub

    Private Sub mnumedio8_Click(sender As Object, e As EventArgs) Handles mnumedio8.Click
        ClickEnBotton(7)
    End Sub

    Private Sub mnumedio9_Click(sender As Object, e As EventArgs) Handles mnumedio9.Click
        ClickEnBotton(8)
    End Sub

    Private Sub mnumedio10_Click(sender As Object, e As EventArgs) Handles mnumedio10.Click
        ClickEnBotton(9)
    End Sub

    Private Sub mnumedio11_Click(sender As Object, e As EventArgs) Handles mnumedio11.Click
        ClickEnBotton(10)
    End Sub
    Public Sub ClickEnBotton(ByVal nnumber As Short)
        ' Any method other than 0 while the sale is on credit first switches to tab 0, so the
        ' payment button is reached from that tab.
        If Not nnumber = 0 And (lbltipodevenTa.Text = "Venta a Credito") Then
            tabformasp.SelectTab(0)
        End If
        ' Index 0 selects tab 1 and focuses r5. Indexes 1 to 10 focus a payment button and click
        ' it through PerformClick, so the button's own checks run. Other values do nothing.
        Select Case nnumber

            Case 0
                tabformasp.SelectTab(1)
                r5.Focus()
            Case 1
                btncash.Focus()
                btncash.PerformClick()
            Case 2
                btnespecial.Focus()
                btnespecial.PerformClick()
            Case 3
                btnothers.Focus()
                btnothers.PerformClick()
            Case 4
                btnpmovil.Focus()
                btnpmovil.PerformClick()
            Case 5
                btndebit.Focus()
                btndebit.PerformClick()
            Case 6
                btnvisa.Focus()
                btnvisa.PerformClick()
            Case 7
                btncheque.Focus()
                btncheque.PerformClick()
            Case 8
                btnsaldo.Focus()
                btnsaldo.PerformClick()
            Case 9
                btnrettax.Focus()
                btnrettax.PerformClick()
            Case 10
                btninternacional.Focus()
                btninternacional.PerformClick()
            Case Else
        End Select

    End Sub
    Private Sub r5_CheckedChanged(sender As Object, e As EventArgs) Handles r5.CheckedChanged
        Call ChanguesFechistas(0)
    End Sub

    Private Sub r2_CheckedChanged(sender As Object, e As EventArgs) Handles r2.CheckedChanged
        Call ChanguesFechistas(1)
    End Sub

    Private Sub r3_CheckedChanged(sender As Object, e As EventArgs) Handles r3.CheckedChanged
        Call ChanguesFechistas(2)
    End Sub

    Private Sub r4_CheckedChanged(sender As Object, e As EventArgs) Handles r4.CheckedChanged
        Call ChanguesFechistas(3)
    End Sub

    ''' <summary>
    ''' This recomputes the due date from the register date each time the day count changes, whether
    ''' the user or ChanguesFechistas changed it.
    ''' </summary>
    Private Sub Nu1_ValueChanged(sender As Object, e As EventArgs) Handles Nu1.ValueChanged
        Me.lblfechavence.Text = CStr(DateAdd(DateInterval.Day, Convert.ToDouble(Nu1.Value), CDate(eformatTime(Main.LblFecaja.Text))))
    End Sub

    Private Sub TabPage3_Enter(sender As Object, e As EventArgs) Handles TabPage3.Enter
        ' The guard keeps a repeated Enter from clearing payments again when the sale is already a
        ' cash sale.
        If lbltipodevenTa.Text = "Venta de Contado" Then Exit Sub
        lbltipodevenTa.Text = "Venta de Contado"
        ' Switching to cash discards all entered payments. Switching to credit keeps them and only
        ' recomputes the totals.
        ClearPagos()
        Call SumaPagos()
    End Sub

    Private Sub TabPage4_Enter(sender As Object, e As EventArgs) Handles TabPage4.Enter
        If lbltipodevenTa.Text = "Venta a Credito" Then Exit Sub
        lbltipodevenTa.Text = "Venta a Credito"
        ' Entering the credit tab starts with a custom-day term taken from Nu1.
        ChanguesFechistas(0)
        Call SumaPagos()
    End Sub

    Private Sub rbexacto_CheckedChanged(sender As Object, e As EventArgs) Handles rbexacto.CheckedChanged
        ' The handler acts only on a user click. Programmatic changes, such as the toggle menu,
        ' don't reach it.
        If Not rbexacto.Focused Then Exit Sub
        ' An AlertadePagoPrevio of 1 means a payment was already approved. The current payments
        ' then stay, and only the warning is shown.
        If AlertadePagoPrevio = 1 Then
            MsgBox("¡Existe un pago previo aprovado no se pueden cambiar las formas de pago!", MsgBoxStyle.Exclamation, "Medios de pagos aprobados parcialmente")
        Else
            ClearPagos()
            ClearParametros()
            Call SumaPagos()
            btncash.Focus()
        End If
    End Sub

    Private Sub rbmultiple_CheckedChanged(sender As Object, e As EventArgs) Handles rbmultiple.CheckedChanged
        If Not rbmultiple.Focused Then Exit Sub
        If AlertadePagoPrevio = 1 Then
            MsgBox("¡Existe un pago previo aprovado no se pueden cambiar las formas de pago!", MsgBoxStyle.Exclamation, "Medios de pagos aprobados parcialmente")
        Else
            ClearPagos()
            ClearParametros()
        End If
        ' Unlike the exact-payment handler, this one still recomputes totals and moves focus even
        ' after the warning.
        Call SumaPagos()
        btncash.Focus()
    End Sub

    Private Sub AlternarPagoExactoPagoMultipleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlternarPagoExactoPagoMultipleToolStripMenuItem.Click
        If AlertadePagoPrevio = 1 Then
            MsgBox("¡Existe un pago previo aprovado no se pueden cambiar las formas de pago!", MsgBoxStyle.Exclamation, "Medios de pagos aprobados parcialmente")
            Exit Sub
        End If
        ' Setting Checked from code doesn't pass the Focused guard of the radio handlers. This
        ' menu therefore clears payments and recomputes the totals itself.
        If rbexacto.Checked Then
            rbmultiple.Checked = True
        Else
            rbexacto.Checked = True
        End If
        ClearPagos()
        Call SumaPagos()
        btncash.Focus()
    End Sub

    Private Sub btncash_Click(sender As Object, e As EventArgs) Handles btncash.Click
        ' InformarPago codes differ from the indexes used by DevMedioPagoSTR and ClickEnBotton.
        ' For example, cash is 0 here but 1 in both of those.
        InformarPago(0)
    End Sub

    Private Sub btndebit_Click(sender As Object, e As EventArgs) Handles btndebit.Click
        InformarPago(1)
    End Sub

    Private Sub btnvisa_Click(sender As Object, e As EventArgs) Handles btnvisa.Click
        InformarPago(2)
    End Sub

    Private Sub btnsaldo_Click(sender As Object, e As EventArgs) Handles btnsaldo.Click
        ' A balance in favour that is not numeric or is zero can't be used as payment, so the
        ' click is ignored.
        If Not IsNumeric(lbltotalafavor.Text) Then Exit Sub
        If CDbl(lbltotalafavor.Text) = 0 Then Exit Sub
        InformarPago(6)
    End Sub

    Private Sub btnpmovil_Click(sender As Object, e As EventArgs) Handles btnpmovil.Click
        InformarPago(10)
    End Sub

    Private Sub btncheque_Click(sender As Object, e As EventArgs) Handles btncheque.Click
        InformarPago(7)
    End Sub

    Private Sub btnothers_Click(sender As Object, e As EventArgs) Handles btnothers.Click
        InformarPago(8)
    End Sub

    Private Sub btnrettax_Click(sender As Object, e As EventArgs) Handles btnrettax.Click
        InformarPago(9)
    End Sub

    Private Sub btnespecial_Click(sender As Object, e As EventArgs) Handles btnespecial.Click
        InformarPago(11)
    End Sub

    Private Sub btninternacional_Click(sender As Object, e As EventArgs) Handles btninternacional.Click
        InformarPago(12)
    End Sub

    Private Sub btncash_GotFocus(sender As Object, e As EventArgs) Handles btncash.GotFocus
        ' The focused payment button is shown in maroon. The matching LostFocus handlers set it
        ' back to black, which marks the method Enter or a click will use.
        btncash.ForeColor = Color.Maroon
    End Sub

    Private Sub btndebit_GotFocus(sender As Object, e As EventArgs) Handles btndebit.GotFocus
        btndebit.ForeColor = Color.Maroon
    End Sub

    Private Sub btnvisa_GotFocus(sender As Object, e As EventArgs) Handles btnvisa.GotFocus
        btnvisa.ForeColor = Color.Maroon
    End Sub

    Private Sub btnsaldo_GotFocus(sender As Object, e As EventArgs) Handles btnsaldo.GotFocus
        btnsaldo.ForeColor = Color.Maroon
    End Sub

    Private Sub btncheque_GotFocus(sender As Object, e As EventArgs) Handles btncheque.GotFocus
        btncheque.ForeColor = Color.Maroon
    End Sub

    Private Sub btnothers_GotFocus(sender As Object, e As EventArgs) Handles btnothers.GotFocus
        btnothers.ForeColor = Color.Maroon
    End Sub

    Private Sub btnrettax_GotFocus(sender As Object, e As EventArgs) Handles btnrettax.GotFocus
        btnrettax.ForeColor = Color.Maroon
    End Sub

    Private Sub btnespecial_GotFocus(sender As Object, e As EventArgs) Handles btnespecial.GotFocus
        btnespecial.ForeColor = Color.Maroon
    End Sub

    Private Sub btnpmovil_GotFocus(sender As Object, e As EventArgs) Handles btnpmovil.GotFocus
        btnpmovil.ForeColor = Color.Maroon
    End Sub

    Private Sub btninternacional_GotFocus(sender As Object, e As EventArgs) Handles btninternacional.GotFocus
        btninternacional.ForeColor = Color.Maroon
    End Sub

    Private Sub btncash_LostFocus(sender As Object, e As EventArgs) Handles btncash.LostFocus
        ' Restores the colour set on focus. Each payment button has a matching GotFocus and
        ' LostFocus pair.
        btncash.ForeColor = Color.Black
    End Sub

    Private Sub btndebit_LostFocus(sender As Object, e As EventArgs) Handles btndebit.LostFocus
        btndebit.ForeColor = Color.Black
    End Sub

    Private Sub btnvisa_LostFocus(sender As Object, e As EventArgs) Handles btnvisa.LostFocus
        btnvisa.ForeColor = Color.Black
    End Sub

    Private Sub btnsaldo_LostFocus(sender As Object, e As EventArgs) Handles btnsaldo.LostFocus
        btnsaldo.ForeColor = Color.Black
    End Sub

    Private Sub btncheque_LostFocus(sender As Object, e As EventArgs) Handles btncheque.LostFocus
        btncheque.ForeColor = Color.Black
    End Sub

    Private Sub btnothers_LostFocus(sender As Object, e As EventArgs) Handles btnothers.LostFocus
        btnothers.ForeColor = Color.Black
    End Sub

    Private Sub btnrettax_LostFocus(sender As Object, e As EventArgs) Handles btnrettax.LostFocus
        btnrettax.ForeColor = Color.Black
    End Sub

    Private Sub btnespecial_LostFocus(sender As Object, e As EventArgs) Handles btnespecial.LostFocus
        btnespecial.ForeColor = Color.Black
    End Sub

    Private Sub btnpmovil_LostFocus(sender As Object, e As EventArgs) Handles btnpmovil.LostFocus
        btnpmovil.ForeColor = Color.Black
    End Sub

    Private Sub btninternacional_LostFocus(sender As Object, e As EventArgs) Handles btninternacional.LostFocus
        btninternacional.ForeColor = Color.Black
    End Sub


End Class
