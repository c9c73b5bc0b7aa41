' The Pagos form code here copies sale totals from the ventas form, looks up a customer by the RIF
' typed in txtrifcaja, and saves or prints the current order or previews its invoice. A customer
' lookup runs on Enter or when the box loses focus, and sieditar lets it run once per edit.
' NoVenderhastaxdias blocks a sale when a restricted product is in the ventas grid and the
' customer's date is too recent. It also sets NotificarVenta, which BuscaroCrearCustomer later
' reads to write cfechabloquea. After a successful order save, the ventas form is cleared and this
' form is closed.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports MySql.Data.Types

Partial Class Pagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Amounts are reformatted through My_Formati with decTot decimals, and percentages are copied
    ''' as they are. lblfinal, filled here, is read later by BuscaroCrearCustomer, the order save
    ''' and the invoice preview, so this must run before them.
    ''' </summary>
    Friend Sub IClonInf()
        lblsub.Text = My_Formati(ventas.LBLSUBtotal.Text, decTot, 1)
        lbldesc1.Text = My_Formati(ventas.lbldesc.Text, decTot, 1)
        lblprd.Text = ventas.lbldpor.Text
        lblrecar.Text = My_Formati(ventas.lblrecarga.Text, decTot, 1)
        lblrper.Text = ventas.lblprr.Text
        lbliva.Text = My_Formati(ventas.lblimpuestos.Text, decTot, 1)
        lblpiva.Text = ventas.lbliva.Text
        lblfinal.Text = My_Formati(ventas.lbltotalatercerosmas.Text, decTot, 1)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        RegresarAVentasToolStripMenuItem.PerformClick()
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        SeleccionarClienteToolStripMenuItem.PerformClick()
    End Sub

    Private Sub SeleccionarClienteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SeleccionarClienteToolStripMenuItem.Click
        ListaClientes.chkopcion.Text = "Agregar Resultados a Pagos"
        ListaClientes.Show()
    End Sub

    ''' <summary>
    ''' Digits, backspace, Enter, hyphen and ASCII letters pass through; any other key is cancelled
    ''' by setting KeyChar to Chr(0). Enter survives the filter, so it then triggers the lookup.
    ''' </summary>
    Private Sub txtrifcaja_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtrifcaja.KeyPress
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(8), ChrW(13), "-"c
            Case Else
                If (e.KeyChar < "a"c) OrElse (e.KeyChar > "z"c) Then
                    If e.KeyChar < "A"c OrElse e.KeyChar > "Z"c Then
                        e.KeyChar = Chr(0)
                    End If
                End If
        End Select
        If e.KeyChar = Chr(Keys.Enter) Then
            LocalizaA1()
        End If
    End Sub
    ''' <summary>
    ''' The lookup runs only while sieditar is True. After a search the flag is cleared, so the
    ''' LostFocus caused by moving focus to txtnombrecaja exits here instead of searching again. An
    ''' empty RIF clears the customer fields instead.
    ''' </summary>
    Public Sub LocalizaA1()
        If sieditar = False Then Exit Sub
        If txtrifcaja.Text = "" Then
            lblinforma.Text = ""
            LimpiarClientes()
        Else
            ' Only the first 10 characters of the RIF are shown in the status text.
            lblinforma.Text = "Buscando (" + Strings.Left(txtrifcaja.Text, 10) + " ...)"
            PagosClienteAqui(txtrifcaja.Text, 1)
            sieditar = False
            txtnombrecaja.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the customer exists or was just created and the purchase update
    ''' succeeded. An empty RIF returns False before any database call.
    ''' </summary>
    Public Function BuscaroCrearCustomer(bfind As String) As Boolean
        If bfind = "" Then
            Return False
        End If
        ' The RIF is trimmed and its dots and hyphens are removed, e.g. "J-12.345.678-9" becomes
        ' "J123456789".
        bfind = Replace(Trim(bfind), ".", "")
        bfind = Replace(bfind, "-", "")
        Dim reg As Boolean = False
        Dim dev As String = ObtenerDatosdeClientes(bfind, 1)
        Dim movifecha As String = ""
        ' An empty lookup result means the customer is unknown. It is created from the form
        ' fields, then read again, and the first "|"-separated field is taken as its id.
        If dev = "" Then
            If CrearClienteNuevo(0, bfind, Trim(txtnombrecaja.Text.ToUpper), txtdircaja.Text, "", "", txttelcaja.Text, txtemail.Text.ToLower, _
                                 "", 1, 0, "", 0, 0, 0, 0, _
                                 "", "", "", "", 0, 0, 0, 0, 0, 0, 0, 0, _
                                 0, 0, 0, "", "", "", esther.DevContribuyeINT(cmbcontribuye.Text), esther.DevIdentificaINT(cmbidentifica.Text), _
                                 esther.DevjuridicoINT(cmbjuridica.Text), lblextradatos.Text, "") = True Then
                Dim sp() As String = Split(ObtenerDatosdeClientes(bfind, 1), "|")
                lblidcl.Text = Val(sp(0))
                ' reg becomes True only for a positive id, so a failed re-read leaves the purchase
                ' update skipped.
                If lblidcl.Text > 0 Then reg = True
            End If
        Else
            reg = True
        End If
        Dim okansw As Boolean = False
        If reg = True Then
            ' The cfechabloquea column is added to the update only when NoVenderhastaxdias has set
            ' NotificarVenta.
            If NotificarVenta = True Then
                movifecha = ",cfechabloquea='" & FechaFormatedYMD(Main.LblFecaja.Text) & "'"
            End If
            ' Backslashes are doubled first, then quotes, so the RIF can sit inside a quoted SQL
            ' literal. The WHERE clause strips hyphens from the stored crif to compare it with the
            ' normalized value.
            Dim rifsql As String = Replace(Replace(bfind, "\", "\\"), "'", "''")
            ' The total's decimal comma is turned into a point for the SQL literal, e.g. 1234,5
            ' becomes 1234.5. ccompras accumulates the total, and the last purchase date and
            ' amount are overwritten.
            If CrearVarios("Update clientes Set ccompras=ccompras + " + Replace(CDbl(lblfinal.Text), ",", ".") + ",cfechaulcompra='" + FechaFormatedYMD(Main.LblFecaja.Text) + "',cultimacompra=" + PrepararMontosDBLparaDB(CDbl(lblfinal.Text)) & movifecha & " where replace(crif,'-','') ='" + rifsql + "';", 0) Then
                okansw = True
            End If
        End If
        Return okansw
    End Function

    ''' <summary>
    ''' Each tick blinks lblstatus: red turns blue and any other colour turns white. Tag counts the
    ''' ticks, and on the sixth the label goes back to red, the timer stops and Tag is reset so the
    ''' next run counts from zero again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If lblstatus.ForeColor = Color.Red Then
            lblstatus.ForeColor = Color.Blue
        Else
            lblstatus.ForeColor = Color.White
        End If
        Timer1.Tag = CInt(Timer1.Tag) + 1
        If Timer1.Tag = 6 Then
            lblstatus.ForeColor = Color.Red
            Timer1.Enabled = False
            Timer1.Tag = 0
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus from name to address.
    ''' </summary>
    Private Sub txtnombrecaja_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnombrecaja.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            txtdircaja.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus from address to phone.
    ''' </summary>
    Private Sub txtdircaja_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdircaja.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            txttelcaja.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Legaliza must pass first. When Yessavepedid is set, Seguro asks for confirmation and leaves
    ''' its answer in HrespA.
    ''' </summary>
    Private Sub GuardarPedidoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GuardarPedidoToolStripMenuItem.Click
        If Legaliza() = False Then Exit Sub
        If Yessavepedid = True Then
            HrespA = False
            Seguro(86, "Pedido " + ventas.lblpedido.Text + " por " + Mone.ToString + " " + lblfinal.Text)
            If HrespA = False Then Exit Sub
        End If
        Dim vendee As String = 0
        Dim namevende As String = ""
        ' The seller combo text is read as "id-name". The numeric part goes to vendee, which stays
        ' "0" when no seller is chosen.
        If cmbvende.Text <> Nothing Then
            Dim word(2) As String
            word = Split(cmbvende.Text, "-")
            vendee = Val(word(0))
            namevende = word(1)
        End If

        ' The five letter fields are joined with "£" into one argument. Everything after the save,
        ' including printing, closing and clearing the sale, happens only when this call returns
        ' True.
        If ActualizarPedidosTodos(Val(ventas.lblpedido.Text), 0, Main.LblFecaja.Text, CDbl(ventas.lbltotalatercerosmas.Text), Yosoy.ToUpper, Val(lblidcl.Text), _
                                  txtrifcaja.Text, txtnombrecaja.Text.ToUpper, txtdircaja.Text, txttelcaja.Text, _
                                  txtcarta.Text + "£" + txtcartaemite.Text + "£" + txtpnombre.Text + "£" + txtphistoria.Text + "£" + txtinterv.Text, _
                                  vendee, ventas.lbldpor.Text, ventas.lblprr.Text, "", txtcipaciente.Text, ventas.lblmoneda.Text, "", txtemail.Text, "", "", "", 0) Then
            MsgBox("Pedido # " + ventas.lblpedido.Text + ", Guardado satisfactoriamente", MsgBoxStyle.Information, "Pedidos")
            ' Printing is offered only when ImpPedi is not empty. "Usar Impresora Fiscal" sends
            ' the order to Fiscales, and any other value prints through Facturacion.PedidosTodos.
            If ImpPedi.ToString <> Nothing Then
                Dim sii As Short = MsgBox("¿Desea imprimir el Pedido # " + ventas.lblpedido.Text + " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Pedidos")
                If sii = vbYes Then
                    If ImpPedi.ToString = "Usar Impresora Fiscal" Then
                        Dim fcu As New Fiscales
                        fcu.Set_Pedidos(ImpFact.ToString, ventas.lblpedido.Text, ventas.db1, _
                                        txtrifcaja.Text, txtnombrecaja.Text, cmbvende.Text, _
                                        txtdircaja.Text, txttelcaja.Text, _
                                        ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, ventas.LBLSUBtotal.Text, lblfinal.Text, _
                                        ventas.lblb1.Text, ventas.lblb2.Text, ventas.lblb3.Text, ventas.lblex.Text, ventas.lbli1.Text, ventas.lbli2.Text, ventas.lbli3.Text)
                    Else
                        ' An empty tipoPedi is filled with "Estilo Carta I". Because the shared
                        ' builder itself is changed, later orders keep this style.
                        If tipoPedi.ToString = "" Then
                            tipoPedi.Length = 0
                            tipoPedi.Append("Estilo Carta I")
                        End If
                        Call New Facturacion().PedidosTodos(tipoPedi.ToString, ImpPedi.ToString, "Pedido", ventas.db1, _
                                                                   lblsub.Text, lblfinal.Text, ventas.lbldpor.Text, _
                                                                   ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, _
                                                                   False, txtnombrecaja.Text, txtrifcaja.Text, txtdircaja.Text, txttelcaja.Text, _
                                                                   lblfechae.Text, lblfechavence.Text, cmbvende.Text, "", "", _
                                                                   lblpagado.Text, "", ventas.lblpedido.Text, ventas.lblb1.Text, ventas.lblb2.Text, ventas.lblb3.Text, ventas.lblb4.Text, _
                                                                   ventas.lblex.Text, ventas.lbli1.Text, ventas.lbli2.Text, ventas.lbli3.Text, laTipoMone, False)
                    End If
                End If
            End If
            ' The sale in ventas is cleared and its totals are recomputed. The customer display
            ' shows the next-customer message, and this form is closed and disposed.
            ventas.Local_Clears(False)
            ventas.AutosumaFac()
            DisplayLCD("  Proximo Cliente ", " ")
            Me.Close()
            MyBase.Dispose()
        End If
    End Sub
    Private Sub cmbvende_GotFocus(sender As Object, e As System.EventArgs) Handles cmbvende.GotFocus
        ' Clearing the clipboard on focus leaves nothing to paste into the seller box.
        My.Computer.Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Every key except Enter is cancelled, so typing cannot change the seller text.
    ''' </summary>
    Private Sub cmbvende_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbvende.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' A quote is removed first. Then only digits, backspace, Enter and hyphen are kept, and Enter
    ''' moves focus to Button1.
    ''' </summary>
    Private Sub cmbcontrol_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbcontrol.KeyPress
        If e.KeyChar = "'" Then
            e.KeyChar = ""
        End If
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(8), ChrW(13), "-"c
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(Keys.Enter) Then
            Button1.Focus()
        End If
    End Sub

    Private Sub FacturadoManualmenteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FacturadoManualmenteToolStripMenuItem.Click
        ' The manual invoice entry runs through FacturarLegal(1) only after the user answers Yes.
        Dim WsN As Short = MsgBox("¿Desea ingresar los datos de factura (Previamente Realizada por Otros Medios)?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Facturación Manual")
        If WsN = vbNo Then
            Exit Sub
        End If
        FacturarLegal(1)
    End Sub
    Private Sub VistaPreviaDeFacturaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VistaPreviaDeFacturaToolStripMenuItem.Click
        VistaPreviaF()
    End Sub
    Private Sub VistaPreviaF()
        ' No preview is produced when Pfiscal is set.
        If Pfiscal = True Then
            MsgBox("¡La vista previa de factura no esta disponible utilizando Impresora Fiscal!", MsgBoxStyle.Information, "Vista Previa de Factura")
        Else
            Dim ppago As Boolean = False
            ' ppago is True only for the exact text "Venta de Contado".
            If lbltipodevenTa.Text = "Venta de Contado" Then ppago = True
            ' The payment amounts go to FCTMake in a fixed order of 13 slots. Slots 8, 10, 11 and
            ' 12 are zero here, and lblutilizado fills slot 6 from SumaSaldosafav.
            Dim imprimepagos() As Double = {lblcash.Text, lbltdebit.Text, lbltcredit.Text, lblotros.Text, lblespecial.Text, lblcheque.Text, lblutilizado.Text, lblreteniva.Text, 0, lblpmovil.Text, 0, 0, 0}
            Dim formatosdatos() As String = {"", "", "", "", "", "", "", "", "", "", "", "", ""}
            Call New Facturacion().FCTMake("1", ImpFact.ToString, tipoFact.ToString, lblpgo.Text, "", ventas.db1, _
                                                  lblsub.Text, lblfinal.Text, ventas.lbltotAterceros.Text, ventas.lbldpor.Text, ventas.lbldesc.Text, ventas.lblprr.Text, ventas.lblrecarga.Text, ppago, _
                                                  txtnombrecaja.Text, txtrifcaja.Text, txtdircaja.Text, txttelcaja.Text, txtemail.Text, Val(lblidcl.Text), "", "", cmbcontribuye.Text, cmbjuridica.Text, cmbidentifica.Text, _
                                                  lblfechae.Text, lblfechavence.Text, cmbvende.Text, txtcarta.Text, txtcartaemite.Text, txtcipaciente.Text, txtpnombre.Text, txtphistoria.Text, txtinterv.Text, _
                                                  imprimepagos, formatosdatos, lblpagado.Text, "", Val(ventas.lblpedido.Text), New Double() {ventas.lblb1.Text, ventas.lblb2.Text, ventas.lblb3.Text, ventas.lblb4.Text, ventas.lblex.Text}, _
                                                  New Double() {ventas.lbli1.Text, ventas.lbli2.Text, ventas.lbli3.Text}, New Double() {0, 0, 0, 0, 0}, New Double() {0, 0, 0}, ventas.lblmoneda.Text, DevMonedaValorcambioDeCobroDBL(ventas.lblmoneda.Text), _
                                                  ventas.lblivaret.Text, ventas.lblislr.Text, "", "", PrepararFormatoTimeFree(Main.lblhora.Text), lagrupa, lblcaligtf.Text, "", 0, True)
        End If
    End Sub

    ''' <summary>
    ''' A new selection highlights the whole seller text.
    ''' </summary>
    Private Sub cmbvende_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbvende.SelectedIndexChanged
        If cmbvende.Text <> "" Then
            cmbvende.SelectionStart = 0
            cmbvende.SelectionLength = Len(cmbvende.Text)
        End If
    End Sub
    ''' <summary>
    ''' With True, Plock fills the form and the menu, tabs and both panels are disabled; False
    ''' undoes all of it. Refresh repaints at once, so the overlay shows before the caller continues
    ''' on the UI thread.
    ''' </summary>
    Private Sub BloquearPantalla(truep As Boolean)
        If truep Then
            lbllinka.Text = "Espere mientras se Imprime la Factura"
            Plock.Dock = DockStyle.Fill
            MenuStrip1.Enabled = False
            tabformasp.Enabled = False
            Panel1.Enabled = False
            Panel3.Enabled = False
        Else
            Plock.Dock = DockStyle.None
            MenuStrip1.Enabled = True
            tabformasp.Enabled = True
            Panel1.Enabled = True
            Panel3.Enabled = True
        End If
        Plock.Visible = truep
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Rows whose column 13 equals 1 are skipped. For the other rows, the product code in column 1
    ''' is checked, and the scan stops at the first product that ConsultarXProductos flags.
    ''' </summary>
    Public Function VerificarRestriccionCompleja(obji As Object) As Boolean
        Dim grid As DataGridView = CType(obji, DataGridView)
        Dim i As Short
        Dim hassido As Boolean = False

        For i = 0 To grid.Rows.Count - 1
            If Val(grid.Item(13, i).Value) <> 1 Then
                If ConsultarXProductos(grid.Item(1, i).Value) Then
                    hassido = True
                    Exit For
                End If
            End If
        Next
        Return hassido
    End Function
    ''' <summary>
    ''' Returns True only when the first matching row has prestinge equal to 1. A failed connection,
    ''' no row, any other value or an exception gives False. The shared command has its parameters
    ''' cleared before and after use, and the connection is closed on every path once it is open.
    ''' </summary>
    Public Function ConsultarXProductos(bfind As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.CommandText = "select prestinge FROM productos where pcode=@pcode;"
        MyCommand.Parameters.AddWithValue("@pcode", bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            If MyData.Rows.Count > 0 Then
                If Val(MyData.Rows(0).Item("prestinge").ToString) = 1 Then
                    CN_Close(CoN)
                    Return True
                Else
                    CN_Close(CoN)
                    Return False
                End If
            Else
                CN_Close(CoN)
                Return False
            End If
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the sale must be blocked. With no maximodia_afact set, or no flagged
    ''' product in ventas.db1, the sale is allowed.
    ''' </summary>
    Friend Function NoVenderhastaxdias(cfecha1 As String) As Boolean
        If maximodia_afact = Nothing Then
            Return False
        Else
            If VerificarRestriccionCompleja(ventas.db1) = False Then Return False
            ' NotificarVenta is set before the date checks, so it stays True even when the sale is
            ' then allowed or cfecha1 is too short.
            NotificarVenta = True
        End If
        If cfecha1.Length < 5 Then Return False
        Try
            Dim Puente_A As Date = eformatTime(Main.LblFecaja.Text)
            Dim Puente_B As Date = eformatTime(cfecha1)
            ' The sale is allowed only after cfecha1 plus maximodia_afact days. E.g. cfecha1 on
            ' day 1 with 30 days gives day 31, so a cash date of day 31 is blocked and day 32
            ' passes. A parse failure allows the sale.
            Dim Puente_C As Date = DateAdd(DateInterval.Day, maximodia_afact, Puente_B)

            If CDate(Puente_A) <= CDate(Puente_C) Then
                MsgBox("¡No se Puede Facturar a este Cliente hasta no haber cumplido el Plazo de Facturación!", MsgBoxStyle.Exclamation, "Permitido facturar despues del " + CStr(Puente_C))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The country-specific routine runs before the lookup. Because of the sieditar check, the
    ''' lookup does nothing here after Enter has already searched.
    ''' </summary>
    Private Sub txtrifcaja_LostFocus(sender As Object, e As System.EventArgs) Handles txtrifcaja.LostFocus
        FuncionesEspecialesByCountry()
        LocalizaA1()
    End Sub
    ''' <summary>
    ''' Two totals, each made of three labels. The first label is taken as it is, and the second and
    ''' third are converted with the Vmonexa1 and Vmonexa2 rates. A non-numeric label counts as 0.
    ''' </summary>
    Public Sub SumaSaldosafav()
        Dim A As Double = 0
        Dim b As Double = 0
        Dim c As Double = 0
        If IsNumeric(lblafavorA.Text) Then A = lblafavorA.Text
        If IsNumeric(lblafavorB.Text) Then b = PriceInDifMoneyUPS(lblafavorB.Text, Vmonexa1)
        If IsNumeric(lblafavorC.Text) Then c = PriceInDifMoneyUPS(lblafavorC.Text, Vmonexa2)
        lbltotalafavor.Text = My_Formati(A + b + c, decTot, 1)
        A = 0
        b = 0
        c = 0
        If IsNumeric(lblafav1.Text) Then A = lblafav1.Text
        If IsNumeric(lblafav2.Text) Then b = PriceInDifMoneyUPS(lblafav2.Text, Vmonexa1)
        If IsNumeric(lblafav3.Text) Then c = PriceInDifMoneyUPS(lblafav3.Text, Vmonexa2)
        lblutilizado.Text = My_Formati(A + b + c, decTot, 1)
    End Sub

    ''' <summary>
    ''' chkguia's checked state and visibility are toggled together, so a visible box is always
    ''' checked.
    ''' </summary>
    Private Sub IncluirGuiaDeDespachoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IncluirGuiaDeDespachoToolStripMenuItem.Click
        If chkguia.CheckState = CheckState.Checked Then
            chkguia.CheckState = CheckState.Unchecked
            chkguia.Visible = False
        Else
            chkguia.CheckState = CheckState.Checked
            chkguia.Visible = True
        End If

    End Sub
End Class
