' Partial form that edits purchase and expense documents. laccion1 copies the grid row
' Dbcompra(Slrow) into the editing controls and ends by calling Sumarcompra. Sumarcompra rebuilds
' the converted amounts, the per-band taxes and the total, then calls verificar_legal, which
' decides whether the document enters the purchase book. The TextChanged handlers run Sumarcompra
' again while the user types, and the KeyPress handlers filter keys and move focus along the
' amount fields. AgregarPagoyRegistrar reports a payment against the loaded provider, using the
' TipoDocCompraGastos code/label mapping to pick its sign and description.
Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the selected row into the form, reading cells by fixed column index. Sumarcompra at
    ''' the end recomputes lbli1–lbli4 and lbltotalGasto from the bases, so the stored values
    ''' assigned to those labels below are replaced. lblpagadodeuda is not touched by that
    ''' recalculation and keeps the stored column 32 value.
    ''' </summary>
    Private Sub laccion1()
        ' While btnfin is enabled a purchase is in progress, and loading a row would overwrite its
        ' fields, so the call is refused.
        If btnfin.Enabled Then
            MsgBox("¡Se esta ejecutando una compra en este momento!", MsgBoxStyle.Exclamation, "Compras")
            Exit Sub
        End If
        ' Columns 28–31 hold the four tax rates for the row. All four must be numeric before they
        ' reach RellenarIva, otherwise nothing is loaded.
        If Not IsNumeric(Dbcompra.Item(28, Slrow).Value) Or Not IsNumeric(Dbcompra.Item(29, Slrow).Value) Or Not IsNumeric(Dbcompra.Item(30, Slrow).Value) Or Not IsNumeric(Dbcompra.Item(31, Slrow).Value) Then
            MsgBox("¡No se puede encontrar el valor de Impuesto " + ModMain.IVApais.ToString + "!" + vbNewLine + "Ingrese en el libro de ventas y compras de este mes y ejecute la sentencia de actualización de tasas de impuestos", MsgBoxStyle.Exclamation, "Tasas históricas de " + ModMain.IVApais.ToString + " No definidas")
            Exit Sub
        End If
        lblcompran.Text = Dbcompra.Item(0, Slrow).Value.ToString.ToUpper
        txtdateemite.Text = Dbcompra.Item(1, Slrow).Value.ToString
        txtdateaplica.Text = Dbcompra.Item(21, Slrow).Value
        txtdatevence.Text = Dbcompra.Item(7, Slrow).Value

        txtnumfac.Text = Dbcompra.Item(2, Slrow).Value.ToString.ToUpper
        txtcontrol.Text = Dbcompra.Item(3, Slrow).Value.ToString.ToUpper
        txtna.Text = Dbcompra.Item(22, Slrow).Value.ToString

        txtidprov.Text = Dbcompra.Item(4, Slrow).Value
        txtprov.Text = Dbcompra.Item(5, Slrow).Value.ToString.ToUpper
        txtrifprov.Text = Dbcompra.Item(6, Slrow).Value.ToString.ToUpper

        txtdescribo.Text = Dbcompra.Item(8, Slrow).Value
        cmbtipomenda.Text = Dbcompra.Item(33, Slrow).Value
        txttasacambio.Text = CDbl(Dbcompra.Item(34, Slrow).Value)

        ' The rates are handed over before the bases are filled in, so they are in place by the
        ' time Sumarcompra runs at the end.
        RellenarIva(Dbcompra.Item(28, Slrow).Value, Dbcompra.Item(29, Slrow).Value, Dbcompra.Item(30, Slrow).Value, Dbcompra.Item(31, Slrow).Value)

        txtbase1.Text = CDbl(Dbcompra.Item(9, Slrow).Value)
        lbli1.Text = CDbl(Dbcompra.Item(10, Slrow).Value)

        txtbase2.Text = CDbl(Dbcompra.Item(11, Slrow).Value)
        lbli2.Text = CDbl(Dbcompra.Item(12, Slrow).Value)

        txtbase3.Text = CDbl(Dbcompra.Item(13, Slrow).Value)
        lbli3.Text = CDbl(Dbcompra.Item(14, Slrow).Value)

        ' Columns 26/27 (fourth base and its tax) may be empty. A non-numeric value is written
        ' back into the grid cell as 0 so the CDbl calls below cannot fail.
        If Not IsNumeric(Dbcompra.Item(26, Slrow).Value) Then Dbcompra.Item(26, Slrow).Value = 0
        If Not IsNumeric(Dbcompra.Item(27, Slrow).Value) Then Dbcompra.Item(27, Slrow).Value = 0
        txtbase4.Text = CDbl(Dbcompra.Item(26, Slrow).Value)
        lbli4.Text = CDbl(Dbcompra.Item(27, Slrow).Value)

        txtexento.Text = CDbl(Dbcompra.Item(15, Slrow).Value)
        lbltotalGasto.Text = My_Formati(Dbcompra.Item(16, Slrow).Value, decTot, 1)
        lbltotal1clon.Text = lbltotalGasto.Text
        lblpagadodeuda.Text = My_Formati(Dbcompra.Item(32, Slrow).Value, decTot, 1)
        ' Val turns a blank or non-numeric code into 0, so such a cell gets the labels for code 0.
        cmbcondicion.Text = LoDevConditionSTR(Val(Dbcompra.Item(17, Slrow).Value.ToString))
        cmbtipodoc.Text = TipoDocCompraGastosSTR(Val(Dbcompra.Item(24, Slrow).Value))

        ' Codes 0, 1 and 2 pick the document characteristic. Any other value leaves
        ' cmbcaracteristicas with its previous text.
        If Val(Dbcompra.Item(23, Slrow).Value) = 0 Then
            cmbcaracteristicas.Text = "Forma Libre"
        ElseIf Val(Dbcompra.Item(23, Slrow).Value) = 1 Then
            cmbcaracteristicas.Text = "Maquina Fiscal"
        ElseIf Val(Dbcompra.Item(23, Slrow).Value) = 2 Then
            cmbcaracteristicas.Text = "Documento Manual"
        End If

        ' Edit and delete stay disabled only for an empty row, one with no purchase number and a
        ' zero total.
        btnpagos.Enabled = False
        If lblcompran.Text = "" And lbltotalGasto.Text = 0 Then
            tledit.Enabled = False : tlkill.Enabled = False
        Else
            tledit.Enabled = True : tlkill.Enabled = True
        End If

        cmbgastos.Text = Dbcompra.Item(25, Slrow).Value
        txtnvinculotne.Text = Dbcompra.Item(36, Slrow).Value
        chknodeducible.CheckState = Val(Dbcompra.Item(35, Slrow).Value)
        DeterminaElCambio()
        PreparaTipoDoc()
        PreparaCondicion()
        cmbdeudadefine.Text = DevolverDeudadefineSTR(Val(Dbcompra.Item(37, Slrow).Value))
        ' Same defaulting as columns 26/27, here for the perceived amount (38) and IGTF (39).
        If Not IsNumeric(Dbcompra.Item(38, Slrow).Value) Then Dbcompra.Item(38, Slrow).Value = 0
        If Not IsNumeric(Dbcompra.Item(39, Slrow).Value) Then Dbcompra.Item(39, Slrow).Value = 0
        txtpercibido.Text = CDbl(Dbcompra.Item(38, Slrow).Value)
        txtigtf.Text = CDbl(Dbcompra.Item(39, Slrow).Value)
        ' Switches to the second tab, then recalculates so the totals match the loaded bases and
        ' current rates.
        TabControl1.SelectTab(1)
        Sumarcompra()
    End Sub

    ''' <summary>
    ''' Maps a stored document type code to its label. Codes 0, 1, 2, 4 and 5 have names, and every
    ''' other code, 3 included, gives "Otro Documento".
    ''' </summary>
    Friend Function TipoDocCompraGastosSTR(ByVal into As Short) As String
        If into = 0 Then Return "Factura"
        If into = 1 Then Return "Nota de Crédito"
        If into = 2 Then Return "Recibo"
        If into = 4 Then Return "Nota de Débito"
        If into = 5 Then Return "Nota de Entrega"
        Return "Otro Documento"
    End Function

    ''' <summary>
    ''' Inverse of TipoDocCompraGastosSTR. Any unrecognised label, including "Otro Documento",
    ''' returns 3, so code to label to code round-trips for 0–5.
    ''' </summary>
    Friend Function TipoDocCompraGastosINT(ByVal into As String) As Integer
        If into = "Factura" Then Return 0
        If into = "Nota de Crédito" Then Return 1
        If into = "Recibo" Then Return 2
        If into = "Nota de Débito" Then Return 4
        If into = "Nota de Entrega" Then Return 5
        Return 3
    End Function

    ''' <summary>
    ''' Builds the movement sign and description from the document type, records the provider
    ''' payment, and passes the returned payment number to PosteriorPayProtocolMain.
    ''' </summary>
    Private Sub AgregarPagoyRegistrar()
        '*****Reportando los pagos al proveedor . . .
        Dim sign As String = "+" : Dim mot As String = ""
        ' Invoices (0) and every type not matched below, receipts and delivery notes included, are
        ' payments and get "-". Credit (1) and debit (4) notes are returns and get "+". Only the
        ' first 7 characters of the provider name go into the description.
        If Me.TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then
            sign = "-" : mot = " Pago Documento FCT (" & txtnumfac.Text & ") Proveedor: " & txtrifprov.Text & "-" & Strings.Left(txtprov.Text, 7) & "..."
        ElseIf Me.TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            mot = " Devolución NCD (" & txtnumfac.Text & ") Proveedor: " & txtrifprov.Text & "-" & Strings.Left(txtprov.Text, 7) & "..." : sign = "+"
        ElseIf Me.TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then
            mot = " Devolución NDB (" & txtnumfac.Text & ") Proveedor: " & txtrifprov.Text & "-" & Strings.Left(txtprov.Text, 7) & "..." : sign = "+"
        Else
            sign = "-" : mot = " Pago Otros Documentos (" & txtnumfac.Text & ") Proveedor: " & txtrifprov.Text & "-" & Strings.Left(txtprov.Text, 7) & "..."
        End If
        ' The returned integer is used only as the payment number argument of the next call, which
        ' links the two records.
        Dim inumpay As Integer = Reportar_Pagos_Proveedores(txtidprov.Text, Main.LblFecaja.Text, "Pagado en: " & lblpgonc.Text, lblpagado.Text, txtnumfac.Text, txtdateemite.Text, "Procesado", lblcompran.Text & "***Gasto***" & CDbl(lblpagado.Text), "Documento Unico")
        PosteriorPayProtocolMain(lblfulprot.Text, mot, sign, Val(txtidprov.Text), True, Val(lblchequestyle.Text), inumpay, True, 2, "PPR")
    End Sub

    ''' <summary>
    ''' When unchecked, the provider name and RIF become editable and focus moves to the RIF. When
    ''' checked, both are read-only.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.CheckState = 0 Then
            txtprov.ReadOnly = False : txtrifprov.ReadOnly = False
        Else
            txtprov.ReadOnly = True : txtrifprov.ReadOnly = True
        End If
        If CheckBox1.CheckState = 0 Then txtrifprov.Focus()
    End Sub

    Private Sub Txtprov_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtprov.KeyPress
        ' Enter in the name goes on to the document type. Enter in the RIF (below) goes to the
        ' name, matching the focus set when CheckBox1 is unchecked.
        If e.KeyChar = Chr(13) Then cmbtipodoc.Focus()
    End Sub

    Private Sub Txtrifprov_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtrifprov.KeyPress
        If e.KeyChar = Chr(13) Then txtprov.Focus()
    End Sub

    ''' <summary>
    ''' Recalculates every amount label and the total from the entry fields, then re-evaluates
    ''' purchase-book eligibility.
    ''' </summary>
    Private Sub Sumarcompra()
        ' Any blank or non-numeric field is reset to 0 first, so the arithmetic and CDbl calls
        ' below always get numbers.
        If Not IsNumeric(txtbase1.Text) Then txtbase1.Text = 0
        If Not IsNumeric(txtbase2.Text) Then txtbase2.Text = 0
        If Not IsNumeric(txtbase3.Text) Then txtbase3.Text = 0
        If Not IsNumeric(txtbase4.Text) Then txtbase4.Text = 0
        If Not IsNumeric(txtexento.Text) Then txtexento.Text = 0
        If Not IsNumeric(txttasacambio.Text) Then txttasacambio.Text = 0
        If Not IsNumeric(txtpercibido.Text) Then txtpercibido.Text = 0
        If Not IsNumeric(txtigtf.Text) Then txtigtf.Text = 0

        Dim iva0 As Double = 0

        ' When the document currency equals Mone, the bases are shown as typed. Otherwise each
        ' base is multiplied by the exchange rate, e.g. base 100 at rate 2 gives 200 in
        ' lblpcosto1. IGTF is never converted.
        If cmbtipomenda.Text = Mone.ToString Then
            lblpcosto1.Text = My_Formati(txtbase1.Text, decTot, 1)
            lblpcosto2.Text = My_Formati(txtbase2.Text, decTot, 1)
            lblpcosto3.Text = My_Formati(txtbase3.Text, decTot, 1)
            lblpcosto4.Text = My_Formati(txtbase4.Text, decTot, 1)
            lblpcostoexento.Text = My_Formati(txtexento.Text, decTot, 1)
            lblpcostopercibido.Text = My_Formati(txtpercibido.Text, decTot, 1)
        Else
            lblpcosto1.Text = My_Formati(txtbase1.Text * txttasacambio.Text, decTot, 1)
            lblpcosto2.Text = My_Formati(txtbase2.Text * txttasacambio.Text, decTot, 1)
            lblpcosto3.Text = My_Formati(txtbase3.Text * txttasacambio.Text, decTot, 1)
            lblpcosto4.Text = My_Formati(txtbase4.Text * txttasacambio.Text, decTot, 1)
            lblpcostoexento.Text = My_Formati(txtexento.Text * txttasacambio.Text, decTot, 1)
            lblpcostopercibido.Text = My_Formati(txtpercibido.Text * txttasacambio.Text, decTot, 1)
        End If
        lblpigtf.Text = My_Formati(txtigtf.Text, decTot, 1)
        ' Each band's tax is its converted base times its rate over 100. With lblpcosto1 = 200 and
        ' LocalIva(0) = 16, lbli1 = 200 × 16 / 100 = 32.
        lbli1.Text = My_Formati(lblpcosto1.Text * Format(LocalIva(0), "00.00") / 100, decTot, 1)
        lbli2.Text = My_Formati(lblpcosto2.Text * Format(LocalIva(1), "00.00") / 100, decTot, 1)
        lbli3.Text = My_Formati(lblpcosto3.Text * Format(LocalIva(2), "00.00") / 100, decTot, 1)
        lbli4.Text = My_Formati(lblpcosto4.Text * Format(LocalIva(3), "00.00") / 100, decTot, 1)
        ' The converted bases, the exempt amount and the perceived amount make up the untaxed part
        ' ir. The four taxes plus IGTF make up il. For example, 200 + 0 + 0 + 0 + 50 + 0 plus 32
        ' of tax gives a total of 282.
        Dim ir As Double = CDbl(lblpcosto1.Text) + CDbl(lblpcosto2.Text) + CDbl(lblpcosto3.Text) + CDbl(lblpcosto4.Text) + CDbl(lblpcostoexento.Text) + CDbl(lblpcostopercibido.Text)
        Dim il As Double = CDbl(lbli1.Text) + CDbl(lbli2.Text) + CDbl(lbli3.Text) + CDbl(lbli4.Text) + CDbl(Me.lblpigtf.Text)
        lbltotalGasto.Text = My_Formati(ir + il, decTot, 1)
        lbltotal1clon.Text = lbltotalGasto.Text
        verificar_legal()
    End Sub

    ''' <summary>
    ''' Resets the state to "not entered" first, then sets "entered" only when every nested check
    ''' passes. Any Exit Sub or unmatched branch therefore leaves the document out of the purchase
    ''' book.
    ''' </summary>
    Public Sub verificar_legal()
        chkentra.CheckState = CheckState.Unchecked
        Label6.Text = "¡No Ingresa al Libro de Compras!" : Label6.ForeColor = Color.Blue
        ' Requires btnaplica to be enabled, a provider name of at least 2 characters, a RIF of at
        ' least 5 characters, a non-zero total and a chosen characteristic.
        If btnaplica.Enabled = True Then
            If txtprov.Text.Length >= 2 Then
                If txtrifprov.Text.Length >= 5 Then
                    If CDbl(lbltotalGasto.Text) <> 0 Then
                        If cmbcaracteristicas.Text = "" Then Exit Sub
                        ' An invoice needs a number and a control number. Credit and debit notes
                        ' also need txtna. Receipts, delivery notes and other documents never
                        ' enter the book.
                        If cmbtipodoc.Text = TipoDocCompraGastosSTR(0) Then 'Factura
                            If txtnumfac.Text = Nothing Or txtcontrol.Text = Nothing Then
                                Exit Sub
                            End If
                            Label6.Text = "¡Ingresa al Libro de Compras!" : Label6.ForeColor = Color.Red
                            chkentra.CheckState = CheckState.Checked
                        ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then 'Devolucion
                            If txtnumfac.Text = Nothing Or txtcontrol.Text = Nothing Or txtna.Text = Nothing Then
                                Exit Sub
                            End If
                            Label6.Text = "¡Ingresa al Libro de Compras!" : Label6.ForeColor = Color.Red
                            chkentra.CheckState = CheckState.Checked
                        ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(4) Then 'Devolucion
                            If txtnumfac.Text = Nothing Or txtcontrol.Text = Nothing Or txtna.Text = Nothing Then
                                Exit Sub
                            End If
                            Label6.Text = "¡Ingresa al Libro de Compras!" : Label6.ForeColor = Color.Red
                            chkentra.CheckState = CheckState.Checked
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recalculates only while the user is typing in the field. Programmatic assignments, such as
    ''' those in laccion1 or the zero resets in Sumarcompra, happen while the box is not focused and
    ''' so trigger no recalculation.
    ''' </summary>
    Private Sub Txtbase1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtbase1.TextChanged
        If txtbase1.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtbase2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtbase2.TextChanged
        If txtbase2.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtbase3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtbase3.TextChanged
        If txtbase3.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtbase4_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtbase4.TextChanged
        If txtbase4.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtexento_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtexento.TextChanged
        If txtexento.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtpercibido_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtpercibido.TextChanged
        If txtpercibido.Focused = True Then Sumarcompra()
    End Sub

    Private Sub Txtigtf_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtigtf.TextChanged
        If txtigtf.Focused = True Then Sumarcompra()
    End Sub

    ''' <summary>
    ''' Either decimal key is first replaced by the character from Cambiadecimales. After that,
    ''' anything other than digits, Backspace, Enter, comma or period is swallowed by setting
    ''' KeyChar to Chr(0).
    ''' </summary>
    Private Sub Txtbase1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtbase1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                      AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        ' Enter moves along the amount chain: base1, base2, base3, base4, exento, percibido, igtf.
        If e.KeyChar = Chr(13) Then
            txtbase2.Focus()
        End If
    End Sub

    Private Sub Txtbase2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtbase2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                      AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtbase3.Focus()
        End If
    End Sub

    Private Sub Txtbase3_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtbase3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                     AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtbase4.Focus()
        End If
    End Sub

    Private Sub Txtbase4_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtbase4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                     AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtexento.Focus()
        End If
    End Sub

    Private Sub Txtexento_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtexento.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                     AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        ' The chain continues to txtpercibido only when it is editable. If it is read-only, focus
        ' stays on txtexento.
        If e.KeyChar = Chr(13) Then
            If Not txtpercibido.ReadOnly = True Then
                txtpercibido.Focus()
            End If
        End If
    End Sub

    Private Sub Txtpercibido_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtpercibido.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                     AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        ' Likewise, focus moves to txtigtf only when that field is editable.
        If e.KeyChar = Chr(13) Then
            If Not txtigtf.ReadOnly = True Then
                txtigtf.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last field in the chain. Enter passes the filter but no further focus move happens.
    ''' </summary>
    Private Sub Txtigtf_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtigtf.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) _
                     AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
    End Sub

End Class
