' Backs part of a purchase form: explanatory tooltips, currency and exchange-rate entry,
' collapsible sections of TableLayoutPanel6, printing of two grids, launching a payment and
' loading a saved purchase order from a text file. A currency choice or typed rate ends in
' DeterminaElCambio, which copies the currency name and formatted rate into several labels. Typing
' in the rate box also reruns AplicarFormula and CalculoPreciosVenta. Section links switch a row
' between 24 and a larger height, and ajustarpanel1 then resizes the panel to the sum.
' TraerOrdendeCompra reads header, condition and item lines into form fields and the dbocitems
' grid.
Imports System.Text

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox4_MouseHover(sender As Object, e As System.EventArgs) Handles PictureBox4.MouseHover
        Dim message As String
        message = "Es el porcentaje que afecta el costo full de los productos como resultado" _
            & vbCrLf & "de la suma y prorrateo de todos los gastos operativos de la empresa." _
            & vbCrLf & "Ejemplo: empleados+condominio+alquiler+electricidad+agua+etc." _
            & vbCrLf & "esto genera un valor porcentual. Ejemplo 15%,afectando el costo full del" _
            & vbCrLf & "producto."
        ' The title and icon belong to the whole tpl1 component, which PictureBox5 and PictureBox7
        ' share, so every hover handler sets them again for its own tooltip.
        tpl1.SetToolTip(PictureBox4, message)
        tpl1.ToolTipTitle = "Costos Indirectos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub PictureBox5_MouseHover(sender As Object, e As System.EventArgs) Handles PictureBox5.MouseHover
        Dim message As String
        message = "Es el porcentaje que afecta DIRECTAMENTE el costo full de los productos" _
            & vbCrLf & "como resultado de los gastos vinculados al documento y prorrateados sobre" _
            & vbCrLf & "los costos o gastos que afectan directamente el documento. " _
            & vbCrLf & "Ejemplo: Gastos de Flete,Transporte y manejo,la suma de estos gastos" _
            & vbCrLf & "genera un valor porcentual que afecta el costo full del producto." _
            & vbCrLf & vbCrLf & "Incluidos: Gastos,recargos o fletes incluidos en el documento." _
            & vbCrLf & vbCrLf & "No Incluidos: Gastos,recargos o fletes incluidos en otro Documento."
        tpl1.SetToolTip(PictureBox5, message)
        tpl1.ToolTipTitle = "Costos Directos - Recargos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub PictureBox7_MouseHover(sender As Object, e As EventArgs) Handles PictureBox7.MouseHover
        Dim Comentario As String = "Son los Impuestos extraordinarios que afecta DIRECTAMENTE el costo full de los productos" & vbCrLf &
                    "como resultado de otros impuestos no comunes incluidos en el documento de compra y a su " & vbCrLf &
                    "vez genera un valor porcentual que afecta el costo full del producto."
        tpl1.SetToolTip(PictureBox7, Comentario)
        tpl1.ToolTipTitle = "Otros Impuestos - Recargos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub cmbtipomenda_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        ' Enter moves on to the rate box when it is editable and otherwise skips straight to the
        ' invoice number.
        If e.KeyChar = Chr(13) Then
            If txttasacambio.Enabled = True Then
                txttasacambio.Focus()
            Else
                txtnumfac.Focus()
            End If
        End If
    End Sub

    Private Sub cmbtipomenda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbtipomenda.SelectedIndexChanged
        ' Changes made in code are ignored because the combo is not focused then.
        ' TraerOrdendeCompra sets this combo's Text and then fills the rate itself.
        If cmbtipomenda.Focused = False Then Exit Sub
        ' The rate comes from the chosen currency and is formatted to decTot decimals before the
        ' labels are refreshed.
        txttasacambio.Text = My_Formati(DevMonedaValorcambioInternaDBL(cmbtipomenda.Text), decTot, 1)
        DeterminaElCambio()
    End Sub

    ''' <summary>
    ''' Forces the rate text to 0 when it is not numeric and then mirrors the currency name and
    ''' formatted rate into four labels. The guard lets CDbl below run without failing on text such
    ''' as an empty box.
    ''' </summary>
    Private Sub DeterminaElCambio()
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        Label159.Text = "Valor de tasa de Compra"
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        Label158.Text = cmbtipomenda.Text
        lbltscambio.Text = My_Formati(CDbl(txttasacambio.Text), decTot, 1)
        lblclonmoeda.Text = Label158.Text
        lblformat.Text = Label158.Text
        lbltcambio.Text = lbltscambio.Text
    End Sub

    Private Sub txttasacambio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txttasacambio.KeyPress
        ' Both decimal separators go through Cambiadecimales before the filter below checks the
        ' key.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            ' Enter moves to txtdesc1. Because Select Case takes the first matching Case, Enter
            ' never reaches the next Case.
            Case Chr(13)
                txtdesc1.Focus()
            ' Backspace and the separators match this empty Case, so they pass through unchanged.
            Case Chr(8), Chr(13), ",", "."
            Case Else
                ' Digits are accepted. Every other key is blanked so that it does not reach the
                ' text.
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then Exit Select
                e.KeyChar = ""
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes 0 when the box loses focus. The green highlight set in GotFocus is
    ''' undone only when the box is editable.
    ''' </summary>
    Private Sub txttasacambio_LostFocus(sender As Object, e As System.EventArgs) Handles txttasacambio.LostFocus
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        If txttasacambio.ReadOnly = True Then
        Else
            txttasacambio.BackColor = System.Drawing.SystemColors.Window
        End If
        DeterminaElCambio()
    End Sub
    ''' <summary>
    ''' When the box is editable, it turns green and its whole text is selected, so typing replaces
    ''' the old rate.
    ''' </summary>
    Private Sub txttasacambio_GotFocus(sender As Object, e As System.EventArgs) Handles txttasacambio.GotFocus
        If txttasacambio.ReadOnly = True Then
        Else
            txttasacambio.BackColor = Color.LightGreen
            If txttasacambio.Text = "" Then
            Else
                txttasacambio.SelectionStart = 0
                txttasacambio.SelectionLength = Len(txttasacambio.Text)
            End If
        End If
    End Sub
    Private Sub txttasacambio_TextChanged(sender As Object, e As EventArgs) Handles txttasacambio.TextChanged
        ' Only edits the user types recalculate. Assignments made in code, such as those in
        ' DeterminaElCambio and TraerOrdendeCompra, skip both calculations.
        If txttasacambio.Focused = False Then Exit Sub
        AplicarFormula()
        CalculoPreciosVenta()

    End Sub
    ''' <summary>
    ''' i chooses the grid: 0 prints the document list in Dbcompra, 1 prints the items in db3 with
    ''' the document and supplier in the titles, and any other value prints nothing. The arrays are
    ''' read by position, one entry per printed column.
    ''' </summary>
    Sub imprimirtodos(i As Short, iNorma As Boolean)
        Dim widthcol() As Integer
        Dim widthprn() As Integer
        Dim displaycol() As Integer
        Dim selectedcol() As Integer
        Dim iColAltoG As Boolean = False
        Dim sumatot2() As String
        Dim ancho() As Integer
        Dim impre As New OpcionPrint

        If i = 0 Then


            widthcol = New Integer() {0, 1, 2, 3, 4, 5, 7, 11}
            widthprn = New Integer() {80, 200, 100, 100, 100, 100, 80, 150}
            displaycol = New Integer() {0, 80, 200, 100, 100, 100, 100, 80}
            selectedcol = New Integer() {0, 0, 0, 0, 0, 0, 0, 1}

            ' The summary row puts the document count in the second cell and the grand total in
            ' the last.
            sumatot2 = New String() {"", "Total Documentos (" & lblitemsall.Text & ")", "", "-", "", "", "", lbtotalg.Text}
            ancho = New Integer() {80, 200, 100, 100, 100, 100, 80, 150}

            impre.MadeReportPrinted(iNorma, Dbcompra, Dbcompra.RowCount - 1, lblopcione.Text.ToUpper, "", 6, 7, True, widthcol, widthprn, displaycol, selectedcol, sumatot2, ancho, 0, True)


        ElseIf i = 1 Then
            'formateo del grid antes de la impresion
            widthcol = New Integer() {1, 2, 3, 4, 5, 6, 7, 10, 18, 20, 21}
            widthprn = New Integer() {50, 90, 180, 90, 90, 90, 100, 100, 100, 40, 70}
            displaycol = New Integer() {0, 55, 90, 180, 90, 90, 90, 100, 100, 110, 40}
            selectedcol = New Integer() {1, 0, 0, 1, 1, 1, 1, 1, 1, 0, 1}


            ' One cell of the totals row shows the total in both currencies. With Mone "USD",
            ' Monex1 "EUR", totals 100 and 92, it reads "USD 100,00 / EUR 92,00", with the exact
            ' format set by My_Formati.
            sumatot2 = New String() {"", "Totales", "", "", _
             Mone.ToString & " " & My_Formati(lbltotalfinal.Text, decTot, 1) _
            & " / " & Monex1.ToString & " " & My_Formati(lbltotramon.Text, decTot, 1), "", "", "", "", "", "", "", ""}
            ancho = New Integer() {55, 90, 180, 100, 90, 90, 100, 100, 100, 50, 80}

            impre.MadeReportPrinted(iNorma, db3, db3.RowCount - 1, "Productos Listados en Compra - Doc. " & label55.Text & " Nro. " & lblfact1.Text & "Control Nro. " & txtcontrol.Text, "Proveedor: " & lblprov1.Text.ToUpper & " de Fecha: " & lblfecha1.Text, 6, 8, True, widthcol, widthprn, displaycol, selectedcol, sumatot2, ancho, 0, True)

        End If


    End Sub
    ''' <summary>
    ''' Adds the heights of rows 0 to 7 and makes that sum the panel height. With the starting
    ''' heights it gives 24+52+220+24+24+24+24+190 = 582. A row beyond index 7 would not be counted.
    ''' </summary>
    Sub ajustarpanel1()

        Dim fintotal As Integer
        Dim clonaltopanel As Integer = 582
        fintotal = 0
        fintotal += TableLayoutPanel6.RowStyles(0).Height
        fintotal += TableLayoutPanel6.RowStyles(1).Height
        fintotal += TableLayoutPanel6.RowStyles(2).Height
        fintotal += TableLayoutPanel6.RowStyles(3).Height
        fintotal += TableLayoutPanel6.RowStyles(4).Height
        fintotal += TableLayoutPanel6.RowStyles(5).Height
        fintotal += TableLayoutPanel6.RowStyles(6).Height
        fintotal += TableLayoutPanel6.RowStyles(7).Height
        TableLayoutPanel6.Height = fintotal
    End Sub

    ''' <summary>
    ''' Puts every section in its starting state. Rows 3 to 6 sit at 24, the collapsed height that
    ''' the link handlers test for.
    ''' </summary>
    Sub IniciarPpanel1()
        TableLayoutPanel6.RowStyles(0).Height = 24
        TableLayoutPanel6.RowStyles(1).Height = 52
        TableLayoutPanel6.RowStyles(2).Height = 220
        TableLayoutPanel6.RowStyles(3).Height = 24
        TableLayoutPanel6.RowStyles(4).Height = 24
        TableLayoutPanel6.RowStyles(5).Height = 24
        TableLayoutPanel6.RowStyles(6).Height = 24
        TableLayoutPanel6.RowStyles(7).Height = 190
        ajustarpanel1()
    End Sub
    Private Sub txtnaci_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnaci.KeyPress
        ' Uses the same key filter as the rate box, but Enter moves focus to txtajus2i.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(13)
                txtajus2i.Focus()
            Case Chr(8), Chr(13), ",", "."
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then Exit Select
                e.KeyChar = ""
                Exit Sub
        End Select
    End Sub
    Private Sub txtnaci_TextChanged(sender As Object, e As EventArgs) Handles txtnaci.TextChanged
        ' Only user edits rerun sumarImporta.
        If txtnaci.Focused = False Then Exit Sub
        sumarImporta()
    End Sub
    Private Sub btnpagos_Click(sender As System.Object, e As System.EventArgs) Handles btnpagos.Click

        ' Pagar
        If db3.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = Nothing Then Exit Sub
        ' A document that is already applied, fully or partly, cannot be paid here, and tlaplicar
        ' is disabled before leaving.
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            tlaplicar.Enabled = False
            Exit Sub
        End If

        ' CDbl assumes the label holds a number. It throws if the label holds other text.
        If CDbl(lbltotalcompra.Text) <= 0 Then Exit Sub
        ' A document type that TipoDocCompraGastosINT returns as 1 never opens a payment.
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then Exit Sub
        If lblpgonc.Text = esther.DevMedioPagoSTR(0) Then Exit Sub 'Esto evita que salgan cuentas para pagos en subform sin selecionar el medio de pago
        ' Stops when the amount paid already reaches or exceeds the total.
        If CDbl(lblpagadodeuda.Text) >= CDbl(lbltotalcompra.Text) Then Exit Sub

        If Legaliza() = True Then


            Dim montoDivisa As Double = 0

            ' Resets the payment medium to "No Definido" with tag 20 and clears earlier payment
            ' data before the outgoing-payment control is prepared.
            lblpgonc.Text = "No Definido"
            lblpgonc.Tag = 20
            ClearPagosNC()

            Dim descriprel As String = ""
            ' Joins the purchase number, a marker and the amount paid, so purchase 125 with 300
            ' paid gives "125***Compra***300".
            descriprel = lblcompran.Text & "***Compra***" & CDbl(lblpagado.Text)
            Dim cPMayor As Double = 0
            Dim cPIntermedio As Double = 0
            Dim cPMenor As Double = 0

            ' Supplier payable balances are read only for a positive supplier id. Otherwise all
            ' three stay 0.
            If Val(txtidprov.Text) > 0 Then

                cPMayor = Saldo_ProveedoresAmount(Val(txtidprov.Text), PreAccount.Mayor, PreaccountID.CxPagar)
                cPIntermedio = Saldo_ProveedoresAmount(Val(txtidprov.Text), PreAccount.Intermedio, PreaccountID.CxPagar)
                cPMenor = Saldo_ProveedoresAmount(Val(txtidprov.Text), PreAccount.menor, PreaccountID.CxPagar)

            End If
            If (DevolverDeudadefineINT(cmbdeudadefine.Text) = MultiCompraOption.CompraGasto) And CDbl(txttasacambio.Text) Then
                montoDivisa = CDbl(txttasacambio.Text)
            End If

            ' Passes the total, the amount paid, the three balances, the supplier id, the current
            ' user and the id of the form's currency to PrepararCtrlEgresos.
            PrepararCtrlEgresos(TipoCtrlEgreso.Compra, accionEnlace.cancelando, CDbl(lbltotalcompra.Text), "Pago de Documento " & lblfact1.Text, descriprel, lblfact1.Text, txtdateemite.Text, CDbl(lblpagado.Text), lbltotalcompra.Text, cPMayor, cPIntermedio, cPMenor, True, Val(txtidprov.Text), UsuarioEnMemoriaTemporal, DevMonedaID(Mone.ToString))
        End If
    End Sub
    Private Sub cmbivaImporta1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbivaImporta1.SelectedIndexChanged
        ' Changes made in code do not recompute the import totals.
        If cmbivaImporta1.Focused = False Then Exit Sub
        sumarImporta()
    End Sub

    ''' <summary>
    ''' Sets the tax combo and label from a rate. 0 selects tax entry 0, and a rate equal to Iva1 or
    ''' Iva2 selects entry 1 or 2. Any other rate falls back to Iva1, so 7 with neither rate equal
    ''' to 7 shows Iva1. The test for 0 runs first.
    ''' </summary>
    Private Sub DterminarIvaImport(ByVal MONTOIVA As Double)
        If MONTOIVA = 0 Then
            cmbivaImporta1.Text = DevTaxNameSTR(0)
            lblivaimporta.Text = 0
        ElseIf MONTOIVA = Iva1 Then
            cmbivaImporta1.Text = DevTaxNameSTR(1)
            lblivaimporta.Text = Iva1
        ElseIf MONTOIVA = Iva2 Then
            cmbivaImporta1.Text = DevTaxNameSTR(2)
            lblivaimporta.Text = Iva2
        Else
            cmbivaImporta1.Text = DevTaxNameSTR(1)
            lblivaimporta.Text = Iva1
        End If

    End Sub

    Private Sub linklabel70_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelbase.LinkClicked
        ' Any height of 24 or less counts as collapsed. Opening to 104 moves focus to the first
        ' field, and ajustarpanel1 then makes the panel follow.
        If TableLayoutPanel6.RowStyles(4).Height <= 24 Then
            TableLayoutPanel6.RowStyles(4).Height = 104
            txtdescuentog1.Focus()
        Else
            TableLayoutPanel6.RowStyles(4).Height = 24
        End If

        ajustarpanel1()
    End Sub

    Private Sub linklabelimporta_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelimporta.LinkClicked
        ' Opening the import section to 376 refreshes the currency and rate labels first so that
        ' they show current values.
        If TableLayoutPanel6.RowStyles(6).Height <= 24 Then
            TableLayoutPanel6.RowStyles(6).Height = 376
            DeterminaElCambio()
            txtfobi.Focus()
        Else
            TableLayoutPanel6.RowStyles(6).Height = 24
        End If
        ajustarpanel1()
    End Sub

    Private Sub linklabelcostos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelcostos.LinkClicked
        ' Switches the costs row between 24 and 161 and focuses txtprobase when it opens.
        If TableLayoutPanel6.RowStyles(5).Height <= 24 Then
            TableLayoutPanel6.RowStyles(5).Height = 161
            txtprobase.Focus()
        Else
            TableLayoutPanel6.RowStyles(5).Height = 24
        End If
        ajustarpanel1()
    End Sub

    ''' <summary>
    ''' Returns False when the file is missing or reading it fails, and True once the whole file is
    ''' loaded. The folder is created if absent. The previous order is cleared before the file
    ''' check, so a missing file still leaves the order fields empty.
    ''' </summary>
    Friend Function TraerOrdendeCompra(ByVal enfile As String) As Boolean
        Dim patch As String = RutaMain.ToString & EmpFolder & "OrBuy\"
        If My.Computer.FileSystem.DirectoryExists(patch) = False Then
            My.Computer.FileSystem.CreateDirectory(patch)
        End If
        limpiarOrdenesdeCompraPrev()

        If My.Computer.FileSystem.FileExists(patch & enfile & ".Ddo") = False Then
            TraerOrdendeCompra = False
        Else
            Try
                ' Rebuilds 15 columns named "0" to "14". Rows.Add below fills them by position, so
                ' the two lists must stay in the same order.
                dbocitems.Columns.Clear()
                dbocitems.Columns.Add("0", "Cantidad")
                dbocitems.Columns.Add("1", "Código")
                dbocitems.Columns.Add("2", "Descripción")
                dbocitems.Columns.Add("3", IVApais.ToString)
                dbocitems.Columns.Add("4", "Presentación")
                dbocitems.Columns.Add("5", "Costo " & Mone.ToString)
                dbocitems.Columns.Add("6", "Sub Total " & Mone.ToString)
                dbocitems.Columns.Add("7", "Tipo")
                dbocitems.Columns.Add("8", "CCE")
                dbocitems.Columns.Add("9", "Qty")
                dbocitems.Columns.Add("10", "VTax")
                dbocitems.Columns.Add("11", "Empty")
                dbocitems.Columns.Add("12", "Moneda")
                dbocitems.Columns.Add("13", "vacio")
                dbocitems.Columns.Add("14", "a montar")
                Dim incoming As New StringBuilder()
                ' Uses file number 1 of the legacy VB file functions. Both the normal path and the
                ' Catch close it.
                FileOpen(1, patch & enfile & ".Ddo", OpenMode.Input)
                Do Until EOF(1)
                    Dim Parametros(20) As String
                    incoming.Length = 0
                    incoming.Append(LineInput(1))
                    If Microsoft.VisualBasic.Left(incoming.ToString, 1) = "*" Then

                        ' A header line starts with "*". The marker is removed and "^" appended
                        ' before the split, so a trailing empty field still appears. Fields 0 to 9
                        ' are read: "*15^..." puts 15 in the order number, field 8 is a currency
                        ' code and field 9 a status code.
                        Parametros = Split(Mid(incoming.ToString & "^", 2), "^")
                        txtnrordene.Text = Val(Parametros(0))
                        lblfechaordenc.Text = Parametros(1)
                        txtidprov.Text = Parametros(2)
                        txtrifprov.Text = Parametros(3)
                        txtprov.Text = Parametros(4)
                        txtdir.Text = Parametros(5)
                        txtmail.Text = Parametros(6)
                        txttelef.Text = Parametros(7)
                        lblmonedaordenc.Text = DevMonedaSTR(Val(Parametros(8)))
                        cmbambito.Text = lblmonedaordenc.Text
                        cmbtipomenda.Text = lblmonedaordenc.Text
                        Label129.Text = "Moneda"
                        lblstatusoc.Text = LoStatusOrdenCompraSTR(CInt(Val(Parametros(9))))
                        ' The rate is set here because the currency combo's handler ignores
                        ' changes made in code.
                        txttasacambio.Text = My_Formati(DevMonedaValorcambioInternaDBL(cmbtipomenda.Text), decTot, 1)
                        DeterminaElCambio()

                    ElseIf Microsoft.VisualBasic.Left(incoming.ToString, 1) = "~" Then
                        ' A "~" line holds two retention amounts in fields 0 and 1 and a condition
                        ' in field 5. Condition code 1 maps to condition 1, and any other code
                        ' maps to condition 0.
                        Parametros = Split(Mid(incoming.ToString & "^", 2), "^")
                        lblivaret.Text = My_Formati(CDbl(Parametros(0)), decTot, 1)
                        lblislrret.Text = My_Formati(CDbl(Parametros(1)), decTot, 1)
                        If LoDevConditionINT(Parametros(5)) = 1 Then
                            cmbcondicion.Text = LoDevConditionSTR(1)
                        Else
                            cmbcondicion.Text = LoDevConditionSTR(0)
                        End If

                        PreparaCondicion()

                    ElseIf Microsoft.VisualBasic.Left(incoming.ToString, 1) = "{" Then
                        ' A "{" line holds tab-separated item fields, and eight tabs are appended
                        ' first. A line of 5 fields therefore splits into 13 entries, so index 12
                        ' exists. A value of 1 in field 12 leaves the item out.
                        Parametros = Split(Mid(incoming.ToString & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9), 2), Chr(9))
                        Dim insertoitem As Boolean = True
                        If Val(Parametros(12)) = 1 Then insertoitem = False
                        If insertoitem Then
                            ' Quantity is formatted to 3 decimals and costs to decTot. The last
                            ' two columns start as "" and 0.
                            dbocitems.Rows.Add(My_Formati(Parametros(0), 3, 0), Parametros(1), Parametros(2), Parametros(3), Parametros(4), _
                                               My_Formati(CDbl(Parametros(5)), decTot, 1), My_Formati(CDbl(Parametros(6)), decTot, 1), _
                                               Parametros(7), Parametros(8), CDbl(Parametros(9)), CDbl(Parametros(10)), Parametros(11), _
                                               Val(Parametros(12)), "", 0)
                        End If

                    End If
                Loop
                FileClose(1)
                lbldetordenc.Text = "Orden " & enfile
                ' Shows how many items were actually added, skipped lines excluded.
                lblitemsordenc.Text = dbocitems.Rows.Count
                cmbtipodoc.Focus()
                TraerOrdendeCompra = True

            Catch ex As Exception
                ' Any error, such as a short header line or a non-numeric amount, closes the file
                ' and returns False. Fields filled before the failure stay as they are.
                FileClose(1)

                TraerOrdendeCompra = False

            End Try

        End If
    End Function

End Class
