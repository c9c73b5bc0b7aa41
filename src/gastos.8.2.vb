' Handles entering, editing, deleting, paying and printing expense documents, plus a routine that
' renumbers expense references. New and edit put the form into entry mode by enabling btnaplica,
' and new, edit, delete and renumbering all refuse to run while that button is enabled. Database
' work shares the MyData, MyCommand, MyAdapter and CoN members: ConectaLe opens the connection
' first, and CN_Close runs on both the success and exception paths. Combo handlers call
' PreparaTipoDoc, PreparaCondicion or DeterminaElCambio only when the control has focus, so values
' set in code don't retrigger them, and Enter moves focus between entry fields.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when lista_compras has at least one row with this document number and provider
    ''' id. A failed connection, an exception and a missing row all give False, so callers can't
    ''' tell these cases apart. The document number is escaped before it is joined into the query,
    ''' and the provider id is an Integer joined as text.
    ''' </summary>
    Private Function VerificarSiExisteoNoDocCompra(ByVal inlndoc As String, ByVal inlidprov As Integer) As Boolean
        VerificarSiExisteoNoDocCompra = False
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select buy_doc from lista_compras where buy_numerof='" & MySqlHelper.EscapeString(inlndoc) & "' and buy_idprov=" & inlidprov & ";"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim verificandodocumento As Boolean = False
            If MyData.Rows.Count > 0 Then verificandodocumento = True
            CN_Close(CoN)
            Return verificandodocumento
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same check as VerificarSiExisteoNoDocCompra, but against lista_gastos (gnumerof and
    ''' gidprov). False also covers connection failure and exceptions.
    ''' </summary>
    Private Function VerificarSiExisteoNoDocGasto(ByVal inlndoc As String, ByVal inlidprov As Integer) As Boolean
        VerificarSiExisteoNoDocGasto = False
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select gref from lista_gastos where gnumerof='" & MySqlHelper.EscapeString(inlndoc) & "' and gidprov=" & inlidprov & ";"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim verificandodocumento As Boolean = False
            If MyData.Rows.Count > 0 Then verificandodocumento = True
            CN_Close(CoN)
            Return verificandodocumento
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Starts a new expense. While btnaplica is enabled an entry is already open, so the click is
    ''' ignored. Otherwise the form is cleared, defaults are loaded and entry mode is switched on.
    ''' </summary>
    Private Sub Tlnew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlnew.Click
        If btnaplica.Enabled = True Then Exit Sub
        ' Crear = 0 marks a new record. Tledit sets it to 1 when an existing expense is modified.
        Crear = 0
        LIMPIAR_tODOS()
        RellenarIva(Iva1, Iva2, Iva3, Iva4)
        TabControl1.SelectTab(1)
        Panel1.Enabled = True
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        cmbcaracteristicas.Text = "Forma Libre"
        cmbcondicion.Text = "Contado"
        txttasacambio.Text = ""
        cmbtipomenda.Text = Mone.ToString
        ' Runs after the currency combo is set to the base currency Mone and the rate box is
        ' emptied, so the exchange state starts from those defaults.
        DeterminaElCambio()
        btnfin.Enabled = True
        CheckBox1.Enabled = True
        Button10.Enabled = True
        btnaplica.Enabled = True
        ' CreateCgastosAuto runs only when ListadodeCuentas returns False.
        If Not ListadodeCuentas() Then CreateCgastosAuto()
        lbldoc1.Text = "Documento No fiscal"
        Label32.Text = "Total Gastos " & Mone.ToString
        Label31.Text = "Total Gastos " & Monex1.ToString
        chknodeducible.CheckState = 0
        Button10.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the selected expense after a Yes/No confirmation. A second warning appears when
    ''' lblpagadodeuda is above zero, and Seguro(33) must leave HrespA True. Earlier payments are
    ''' kept, as the warning text says.
    ''' </summary>
    Private Sub btndelet1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlkill.Click
        If btnaplica.Enabled = True Then Exit Sub
        If Not lblcompran.Text = "" Then
            Dim Resp As Int16
            ' The prompt shows grid columns 0 and 2 of row Slrow. MsgBox returns 7 when the user
            ' answers No.
            Resp = MsgBox("¿Desea eliminar este Gasto / Servicio? " & vbCrLf & "Referencia: " & Dbcompra.Item(0, Slrow).Value & " - Numero # " & Dbcompra.Item(2, Slrow).Value, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar registro")
            If Resp = 7 Then Exit Sub
            If lblpagadodeuda.Text > 0 Then
                Resp = MsgBox("Los gastos de Contado o Credito pudiesen tener pagos y abonos previos, si elimina este gasto no se eliminaran los pagos o movimientos del mismo, ¿desea continuar a pesar de la advertencia?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gasto a eliminar con posible pago previo")
                If Resp = 7 Then Exit Sub
            End If
            Seguro(33, "")
            If HrespA = True Then
                ' Rows in lbcompras with the same reference are deleted only if the lista_gastos
                ' delete reports success.
                If CrearVarios("DELETE FROM LISTA_GASTOS WHERE GREF='" & MySqlHelper.EscapeString(lblcompran.Text) & "';", 0) Then
                    CrearVarios("delete from lbcompras where lbref ='" & MySqlHelper.EscapeString(lblcompran.Text) & "';", 1)
                    MsgBox("¡Gasto eliminado satisfactoriamente!", MsgBoxStyle.Information, "Gastos y Servicios")
                End If
                ' The grid is reloaded and the form cleared whenever authorization passed, even if
                ' the delete failed.
                CargarGastos(date1.Text, date2.Text, cmbmoving.Text)
                TabControl1.SelectTab(0)
                LIMPIAR_tODOS()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a cash condition (code 0) the due date follows the emission date. The aplica date is also
    ''' moved to the emission date when both fall in the same month and year. For example, emit 15
    ''' March with aplica 2 March gives aplica 15 March, while an aplica date in April stays as it
    ''' is.
    ''' </summary>
    Private Sub Txtemite_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtdateemite.ValueChanged
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            txtdatevence.Value = txtdateemite.Value
        Else
            txtdatevence.Enabled = True
        End If
        If txtdateaplica.Value.Month = txtdateemite.Value.Month And txtdateaplica.Value.Year = txtdateemite.Value.Year Then txtdateaplica.Value = txtdateemite.Value
    End Sub

    ''' <summary>
    ''' Leaving the invoice number, control number or txtna field, or picking a document type or
    ''' characteristic by hand, all lead to PreparaTipoDoc.
    ''' </summary>
    Private Sub Txtnumfac_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtnumfac.LostFocus
        PreparaTipoDoc()
    End Sub

    Private Sub Txtcontrol_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtcontrol.LostFocus
        PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' Enter goes to the linked-note field when it is enabled, otherwise straight to the emission
    ''' date.
    ''' </summary>
    Private Sub Txtna_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtna.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtnvinculotne.Enabled Then
                txtnvinculotne.Focus()
            Else
                txtdateemite.Focus()
            End If
        End If
    End Sub

    Private Sub Txtnvinculotne_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtnvinculotne.KeyPress
        If e.KeyChar = Chr(13) Then
            txtdateemite.Focus()
        End If
    End Sub

    Private Sub Txtna_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtna.LostFocus
        PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' Emptying the clipboard when the account combo gets focus means a paste there inserts
    ''' nothing.
    ''' </summary>
    Private Sub cmbestado_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbgastos.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Enter moves on to the description. Any other key has its character overwritten, so the
    ''' account is chosen from the list and not typed.
    ''' </summary>
    Private Sub cmbestado_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbgastos.KeyPress
        Select Case e.KeyChar
            Case Chr(13) : txtdescribo.Focus()
            Case Else : e.KeyChar = ""
        End Select
    End Sub
    Private Sub cmbgastos_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbgastos.SelectedIndexChanged
        ' The focus guard keeps code that sets cmbgastos.Text from opening the dialog.
        If Not cmbgastos.Focused Then Exit Sub
        ' The special entry is cleared before CuentaCont opens modally, so it is not left as the
        ' selected account.
        If cmbgastos.Text = "¡Personalizar la Cuenta!" Then
            cmbgastos.Text = ""
            CuentaCont.Text = "Listado de Cuentas y Gastos Empresariales"
            CuentaCont.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Enter skips to the exempt amount when the first tax base is read-only.
    ''' </summary>
    Private Sub Txtdescribo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdescribo.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtbase1.ReadOnly = False Then
                txtbase1.Focus()
            Else
                txtexento.Focus()
            End If
        End If
    End Sub

    Private Sub cmbcaracteristicas_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbcaracteristicas.KeyPress
        If e.KeyChar = Chr(13) Then cmbcondicion.Focus()
    End Sub

    Private Sub cmbcaracteristicas_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbcaracteristicas.SelectedIndexChanged
        If Not cmbcaracteristicas.Focused Then Exit Sub
        PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' Gives new reference numbers to every expense whose gref is above the current "f" sequence
    ''' value. It runs only outside entry mode, after a Yes answer and after Seguro(107) leaves
    ''' HrespA True.
    ''' </summary>
    Private Sub EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.Click
        If btnaplica.Enabled = True Then Exit Sub
        Dim Resp As Int16
        Resp = MsgBox("¿Desea ejecutar esta función de ajuste Referencias incorrectas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Ajustar registros")
        If Resp = 7 Then Exit Sub
        ' HrespA is reset first, so the check that follows depends only on the outcome of this
        ' Seguro call.
        HrespA = False
        Seguro(107, "Ajuste de registro de referencias")
        If HrespA = False Then Exit Sub
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Val turns a non-numeric sequence value into 0, and then every positive reference is
        ' selected.
        Dim verificandofactura As Integer = Val(LoadSecuencial_Numbers("f"c))
        Try
            MyCommand.CommandText = "select gref from lista_gastos where gref > " & verificandofactura & " order by gfecha Desc;"
            MyAdapter.SelectCommand = MyCommand
            pb1.Value = 0
            MyAdapter.Fill(MyData)
            ' The grid is emptied here and this handler does not reload it.
            Dbcompra.Rows.Clear()
            pb1.Maximum = MyData.Rows.Count
            Dim contadordecorreciones As Integer = 0
            If MyData.Rows.Count > 0 Then
                ' A VB array declared with Count gets Count+1 slots. With 3 rows the indices are 0
                ' to 3 and UBound is 3, so the loop from 0 to UBound-1 visits the three filled
                ' slots and the last slot stays Nothing.
                Dim verificadordeRefFaltantes(MyData.Rows.Count) As String
                For indice1 As Integer = 0 To MyData.Rows.Count - 1
                    verificadordeRefFaltantes(indice1) = MyData.Rows(indice1).Item("gref").ToString
                    pb1.Value = indice1
                Next
                Refresh()
                pb1.Value = 0
                pb1.Maximum = UBound(verificadordeRefFaltantes)
                For indice1 As Integer = 0 To UBound(verificadordeRefFaltantes) - 1
                    pb1.Value = indice1
                    If verificadordeRefFaltantes(indice1) <> "" Then
                        ' Each update takes the next "f" sequence number that no listed reference
                        ' already holds. The correction count includes only rows whose update
                        ' reported success.
                        Dim nuevaref As String = AumentarNumbers("f"c)
                        ' Example: if the listed references are "12" and "15" and AumentarNumbers
                        ' returns "12", that value is skipped and the next one, "13", is used. The
                        ' comparison goes through Val, so "012" also counts as taken.
                        Do While Array.Exists(verificadordeRefFaltantes, Function(r) r <> "" AndAlso Val(r) = Val(nuevaref))
                            nuevaref = AumentarNumbers("f"c)
                        Loop
                        ' The old reference is escaped. The new one comes from the sequence
                        ' routine.
                        If CrearVarios("Update LISTA_GASTOS Set gref ='" & nuevaref & "' WHERE GREF='" & MySqlHelper.EscapeString(verificadordeRefFaltantes(indice1)) & "';", 1) Then
                            contadordecorreciones += 1
                        End If
                    End If
                Next
                pb1.Value = 0
            End If
            CN_Close(CoN)
            ' No message appears when nothing was corrected, nor when an exception ends the run.
            If contadordecorreciones > 0 Then MsgBox("¡Se ajustaron " & contadordecorreciones & " Satisfactoriamente!", MsgBoxStyle.Information, "Gastos y Servicios")
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub

    ''' <summary>
    ''' The title and icon are set on the shared tpl1 tooltip each time the pointer hovers.
    ''' </summary>
    Private Sub PictureBox2_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox2.MouseHover
        Dim mensaje As String = "Indica la fecha de aplicación del Documento en el libro de Compras"
        tpl1.SetToolTip(PictureBox2, mensaje)
        tpl1.ToolTipTitle = "Fecha de Registro"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub cmbtipodoc_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbtipodoc.KeyPress
        If e.KeyChar = Chr(13) Then cmbcaracteristicas.Focus()
    End Sub

    Private Sub cmbtipodoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtipodoc.SelectedIndexChanged
        ' Reacts only when the user changes the type. Values set in code, as in Tlnew, don't call
        ' PreparaTipoDoc.
        If Not cmbtipodoc.Focused Then Exit Sub
        PreparaTipoDoc()
    End Sub

    Private Sub cmbcondicion_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbcondicion.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes to the debt-definition combo only when PreparaCondicion enabled it, which
            ' happens for credit.
            If cmbdeudadefine.Enabled = True Then
                cmbdeudadefine.Focus()
            Else
                txtnumfac.Focus()
            End If
        End If
    End Sub

    Private Sub cmbcondicion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbcondicion.SelectedIndexChanged
        If Not cmbcondicion.Focused Then Exit Sub
        PreparaCondicion()
    End Sub
    ''' <summary>
    ''' Condition 1 (credit) enables the due date and debt definition and sets lblpgonc to
    ''' DevMedioPagoSTR(0) with Tag 0. btnpagos_Click exits on that text, so credit documents are
    ''' not paid from there. Any other condition ties the due date to the emission date and sets
    ''' lblpgonc to "No Definido" with Tag 20.
    ''' </summary>
    Private Sub PreparaCondicion()
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            txtdatevence.Enabled = True
            lblpgonc.Text = Esther.DevMedioPagoSTR(0)
            lblpgonc.Tag = 0
            cmbdeudadefine.Enabled = True
            cmbdeudadefine.Text = DevolverDeudadefineSTR(1)
        Else
            txtdatevence.Value = txtdateemite.Value
            txtdatevence.Enabled = False
            lblpgonc.Text = "No Definido"
            lblpgonc.Tag = 20
            cmbdeudadefine.Enabled = False
            cmbdeudadefine.Text = DevolverDeudadefineSTR(0)
        End If
    End Sub

    Private Sub cmbtipomenda_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        If e.KeyChar = Chr(13) Then txttasacambio.Focus()
    End Sub

    Private Sub cmbtipomenda_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtipomenda.SelectedIndexChanged
        If cmbtipomenda.Focused Then DeterminaElCambio()
    End Sub

    Private Sub Txttasacambio_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txttasacambio.KeyPress
        ' Periods and commas are replaced by the character that Cambiadecimales returns. The
        ' Select then keeps only backspace, Enter, digits and separators.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ".", "," 'nos permite introducir cifras decimales
            Case "0" To "9" 'nos permite introducir cifras
            Case Else : e.KeyChar = ""   'no permtimos nada distinto a enter, retroceso, decimales y cifras 
        End Select
        ' Enter moves to the expense account combo.
        If e.KeyChar = Chr(13) Then cmbgastos.Focus()
    End Sub

    Private Sub Txttasacambio_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.LostFocus
        ' Text that is empty or not numeric becomes "0" before DeterminaElCambio runs.
        If Not IsNumeric(txttasacambio.Text) Then txttasacambio.Text = 0
        If Not txttasacambio.ReadOnly Then txttasacambio.BackColor = SystemColors.Window
        DeterminaElCambio()
    End Sub

    Private Sub Txttasacambio_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.GotFocus
        ' Selecting all existing text lets the next keystroke replace the rate.
        If Not txttasacambio.Text = "" Then
            txttasacambio.SelectionStart = 0
            txttasacambio.SelectionLength = Len(txttasacambio.Text)
        End If
        If Not txttasacambio.ReadOnly Then txttasacambio.BackColor = Color.LightGreen
    End Sub

    Private Sub Txttasacambio_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txttasacambio.TextChanged
        ' Totals are recomputed only while the user types, not when code writes the rate.
        If Not txttasacambio.Focused Then Exit Sub
        Sumarcompra()
    End Sub

    ''' <summary>
    ''' Opens the payment routine for the current expense. It exits for credit documents (lblpgonc
    ''' equals DevMedioPagoSTR(0)), for document-type codes 1 and 4, for a total of zero or less,
    ''' and when Legaliza fails.
    ''' </summary>
    Private Sub btnpagos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnpagos.Click
        If lblpgonc.Text = Esther.DevMedioPagoSTR(0) Then Exit Sub
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then Exit Sub
        If lbltotalGasto.Text <= 0 Then Exit Sub
        If Legaliza() = False Then Exit Sub
        Dim tasadecambio As Double = 0
        ' Payment state is reset to "No Definido" with Tag 20, and pending payments are cleared
        ' before a new payment is prepared.
        lblpgonc.Text = "No Definido"
        lblpgonc.Tag = 20
        ClearPagosNC()
        Dim DetalleUnicoedit As String = ""
        ' Builds the detail key from the reference, a marker and the amount paid. For example,
        ' reference 125 with 40 paid gives "125***Gasto***40".
        DetalleUnicoedit = lblcompran.Text & "***Gasto***" & CDbl(lblpagado.Text)
        Dim SaldoREF As Double = 0
        Dim SaldoREFD As Double = 0
        Dim SaldoREFC As Double = 0
        ' Provider balances are looked up with selectors 0, 1 and 2 only when a provider id is
        ' set. Otherwise all three stay 0.
        If Val(txtidprov.Text) > 0 Then
            SaldoREF = Saldo_ProveedoresAmount(Val(txtidprov.Text), 0, 1)
            SaldoREFD = Saldo_ProveedoresAmount(Val(txtidprov.Text), 1, 1)
            SaldoREFC = Saldo_ProveedoresAmount(Val(txtidprov.Text), 2, 1)
        End If
        If DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 And txttasacambio.Text Then tasadecambio = CDbl(txttasacambio.Text)
        PrepararCtrlEgresos(8, 1, lbltotalGasto.Text, "Pago de Documento de Gasto " & txtnumfac.Text, DetalleUnicoedit, txtnumfac.Text, txtdateemite.Text, lblpagado.Text, lbltotalGasto.Text, SaldoREF, SaldoREFD, SaldoREFC, True, Val(txtidprov.Text), UsuarioDiario, DevMonedaID(Mone.ToString))
    End Sub
    ''' <summary>
    ''' Puts the loaded expense into edit mode (Crear = 1). A credit expense with earlier payments
    ''' cannot be edited. A cash expense with payments only shows a warning that can be cancelled.
    ''' </summary>
    Private Sub Tledit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tledit.Click
        If btnaplica.Enabled = True Then Exit Sub
        If Not lblcompran.Text = "" Then
            Crear = 1   'Modificar gasto existente
            If lblpagadodeuda.Text > 0 Then
                If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                    MsgBox("¡No puede editar un gasto a crédito si ya ha recibido pagos o abonos previos!", MsgBoxStyle.Exclamation, "Gasto modificado previamente")
                    Exit Sub
                Else
                    Dim VerificadoError As Int16
                    VerificadoError = MsgBox("Los gastos de Contado o Credito pudiesen tener pagos y abonos previos, si modifica este gasto no se modificaran los pagos o movimientos previos del mismo, ¿desea continuar a pesar de la advertencia?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gasto a eliminar con posible pago previo")
                    If VerificadoError = 7 Then Exit Sub
                End If
            End If
            TabControl1.SelectTab(1)
            Panel1.Enabled = True
            btnfin.Enabled = True
            ' CheckBox1 is usable only when a provider is attached.
            If Val(txtidprov.Text) > 0 Then CheckBox1.Enabled = True Else CheckBox1.Enabled = False
            Button10.Enabled = True
            btnaplica.Enabled = True
            PreparaTipoDoc()
            verificar_legal()
            ' The Tag records whether chkentra was already checked when editing began.
            If chkentra.CheckState = 1 Then chkentra.Tag = "SI" Else chkentra.Tag = ""
            If Not ListadodeCuentas() Then CreateCgastosAuto()
            Button10.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the form. Currency, document-type, characteristic, condition and debt combos are
    ''' filled, current-month expenses are loaded, and payment state is reset to "No Definido" with
    ''' Tag 20.
    ''' </summary>
    Private Sub gastos_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblopcione.BackColor = MyColorDordaBex
        InicioInforme()
        date1.Text = CDate(eformatTime(Main.LblFecaja.Text))
        RellenarIva(Iva1, Iva2, Iva3, Iva4)
        cmbtipomenda.Items.Clear()
        cmbtipomenda.Items.Add(Mone.ToString)
        ' Secondary currencies are offered only when their names are non-empty.
        If Not Monex1.ToString = "" Then cmbtipomenda.Items.Add(Monex1.ToString)
        If Not Monex2.ToString = "" Then cmbtipomenda.Items.Add(Monex2.ToString)
        cmbtipomenda.Text = Mone.ToString
        lblformat.Text = Mone.ToString
        Label7.Text = Mone.ToString
        Label36.Text = Mone.ToString
        Label153.Text = Mone.ToString
        Label11.Text = Mone.ToString
        lblcompran.Text = ""
        Label34.Text = IDpais.ToString
        label48.Text = "Total Gasto " & Mone.ToString
        Label32.Text = "Total Gastos " & Mone.ToString
        Label31.Text = "Total Gastos " & Monex1.ToString
        Label46.Text = "Total General " & Mone.ToString
        Label70.Text = "Total Pagado en Documento " & Mone.ToString
        tl1.Text = ""
        pb1.Value = 0
        Label42.Text = DevTaxNameSTR(5)
        Label44.Text = ""
        ' The IGTF label is shown only when MyCodeCountry equals 862.
        If MyCodeCountry = 862 Then Label44.Text = "IGTF"
        cmbtipodoc.Items.Clear()
        ' Items are added in the order 0, 1, 4, 5, 2, 3, so a list index is not the type code.
        ' Other code maps the text back with TipoDocCompraGastosINT.
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(0))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(1))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(4))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(5))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(2))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(3))
        cmbcaracteristicas.Items.Clear()
        cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(0))
        cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(1))
        cmbcaracteristicas.Items.Add(DevolverCaracteristicasSTR(2))
        cmbcaracteristicas.Text = DevolverCaracteristicasSTR(0)
        ' This assignment replaces the date1 value set earlier from eformatTime, so both range
        ' dates start as the cash date in Main.LblFecaja.
        date1.Text = Main.LblFecaja.Text
        date2.Text = Main.LblFecaja.Text
        cmbcondicion.Items.Clear()
        cmbcondicion.Items.Add("Contado")
        cmbcondicion.Items.Add("Crédito")
        cmbcondicion.Text = "Contado"
        cmbdeudadefine.Items.Clear()
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(0))
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(1))
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(2))
        cmbdeudadefine.Text = DevolverDeudadefineSTR(0)
        cmbmoving.Text = "MES ACTUAL"
        CargarGastos(date1.Text, date2.Text, "MES ACTUAL")
        ListadodeCuentasAqui()
        cmbtiposall.Text = "0 - Todos"
        lblpgonc.Text = "No Definido"
        lblpgonc.Tag = 20
        btnpagos.Enabled = False
        ClearPagosNC()
        LockControlsbyIva()
        Me.Location = New Point(4, 6)
    End Sub

    ''' <summary>
    ''' These three menu items only change lblpordonde's text. None of them reloads the grid.
    ''' </summary>
    Private Sub TodasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TodasToolStripMenuItem.Click
        lblpordonde.Text = "Todas"
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        lblpordonde.Text = "No fiscales"
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem4.Click
        lblpordonde.Text = "Fiscales"
    End Sub
    ''' <summary>
    ''' Prints the general list (mode 0) only when the grid has rows.
    ''' </summary>
    Private Sub ListadoGeneralToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListadoGeneralToolStripMenuItem.Click
        If Not Dbcompra.Rows.Count > 0 Then Exit Sub
        Imprimirtodos(0, True)
    End Sub

    Private Sub ListadTotalizadoPorRubroToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListadTotalizadoPorRubroToolStripMenuItem.Click
        If Not Dbcompra.Rows.Count > 0 Then Exit Sub
        If Not cmbtiposall.Text = "0 - Todos" Then cmbtiposall.Text = "0 - Todos"
        If PreparaCosas(date1.Text, date2.Text, cmbmoving.Text) Then Imprimirtodos(1, True)
    End Sub
End Class
