' Loads a saved reception record from a text file into the purchase form's header fields and item
' grid, clears those fields, and saves the order or reception back with a new status. The loader
' picks each line's handler from its first character; item lines fill dbocitems. Column 12 of that
' grid holds a type code that decides which rows are skipped on load and whether the saved status
' is "received" or "partially processed". PreAplicado is set while loading, reset when clearing,
' and drives a warning at the end of the load. The rest of the file handles panel expand/collapse,
' hover colours, Enter-key focus chaining, locking the edit controls, and mapping debt-definition
' text to codes and back.
Imports System.Data.SqlClient
Imports System.Text
Imports MySql.Data.MySqlClient
Imports Org.BouncyCastle.Asn1.Cms

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the file exists and parses completely. enfile is used as text, so the
    ''' caller's Val(...) turns a typed "0012" into "12" and the file read is "12.Ddo" in the
    ''' company's RecpMer folder, which is created if it is missing.
    ''' </summary>
    Friend Function TraerOrdendeRecepcion(enfile As String) As Boolean
        Dim thisfolder As String = RutaMain.ToString + EmpFolder + "RecpMer\"
        If My.Computer.FileSystem.DirectoryExists(thisfolder) = False Then My.Computer.FileSystem.CreateDirectory(thisfolder)
        ' The form is cleared before the existence check, so a missing file still leaves the form
        ' blank and returns False.
        limpiarOrdenesdeCompraPrev()
        TraerOrdendeRecepcion = False
        If My.Computer.FileSystem.FileExists(thisfolder + enfile + ".Ddo") = False Then Exit Function
        Try
            'PREPARA LA TABLA
            dbocitems.Columns.Clear()
            ' Column positions are fixed: columns 9, 10 and 14 hold numbers, and column 12 holds
            ' the type code that RevisarOCprodProcesa later counts.
            dbocitems.Columns.Add(0, "Cantidad")
            dbocitems.Columns.Add(1, "Código")
            dbocitems.Columns.Add(2, "Descripción")
            dbocitems.Columns.Add(3, IVApais.ToString)
            dbocitems.Columns.Add(4, "Presentación")
            dbocitems.Columns.Add(5, "Costo " + Mone.ToString)
            dbocitems.Columns.Add(6, "Sub Total " + Mone.ToString)
            dbocitems.Columns.Add(7, "Tipo")
            dbocitems.Columns.Add(8, "CCE")
            dbocitems.Columns.Add(9, "Qty")
            dbocitems.Columns.Add(10, "VTax")
            dbocitems.Columns.Add(11, "Empty")
            dbocitems.Columns.Add(12, "Moneda")
            dbocitems.Columns.Add(13, "vacio")
            dbocitems.Columns.Add(14, "a montar")
            ' Reset here and set again only by a type-4 item line, so it reflects the current file
            ' alone.
            PreAplicado = False
            Dim line As New StringBuilder
            Dim tmp() As String
            ' Uses fixed file number 1, which is closed both on the normal path and in the Catch.
            FileOpen(1, thisfolder + enfile + ".Ddo", OpenMode.Input)
            While Not EOF(1)
                ReDim tmp(20)
                line.Length = 0
                line.Append(LineInput(1))
                If Strings.Left(line.ToString, 1) = "*" Then
                    ' Mid from position 2 drops the marker character. The extra "^" adds one
                    ' trailing empty field, so a header with only 14 fields still yields tmp(14) =
                    ' "" instead of failing. Fewer fields raise an index error, which ends in the
                    ' Catch.
                    tmp = Split(Mid(line.ToString + "^", 2), "^")
                    txtnrordene.Text = Val(tmp(0))
                    lblfechaordenc.Text = tmp(1)
                    txtidprov.Text = Val(tmp(2))
                    ' Tax id and name are copied only when the provider id is positive; otherwise
                    ' they keep the blanks set by the clear.
                    If Val(txtidprov.Text) > 0 Then
                        txtrifprov.Text = tmp(3)
                        txtprov.Text = tmp(4)
                    End If
                    lblocreg.Text = tmp(14)
                    lblobservaciones.Text = tmp(11)
                    lblobservadoc.Text = tmp(5)
                    lblhora.Text = tmp(9)
                    lbltransporte.Text = tmp(10)
                    ' tmp(13) is a numeric status code turned into display text.
                    lblstatusoc.Text = LoStatusOrdenCompraSTR(Val(tmp(13)))
                    ' The rate comes from whatever currency cmbtipomenda shows at this moment, so
                    ' the "£" line recomputes it after setting the currency. Line order in the
                    ' file therefore does not change the final rate.
                    txttasacambio.Text = My_Formati(DevMonedaValorcambioInternaDBL(cmbtipomenda.Text), decTot, 1)
                    cmbtipodoc.Text = tmp(6)
                    ' Called after cmbtipodoc is set so the document label and the linked-number
                    ' fields match the loaded type.
                    PreparaTipoDoc()
                    txtnumfac.Text = tmp(7)
                    txtcontrol.Text = tmp(12)
                    ' Emission and due dates both take the same stored date, and only when it
                    ' parses as a date.
                    If IsDate(tmp(8)) Then
                        txtdateemite.Text = tmp(8)
                        txtdatevence.Text = tmp(8)
                    End If
                ElseIf Strings.Left(line.ToString, 1) = "£" Then
                    ' Contact fields sit at positions 5 to 7 and the currency id at 8. The
                    ' currency name is then copied into both cmbambito and cmbtipomenda.
                    tmp = Split(Mid(line.ToString + "^", 2), "^")
                    txtdir.Text = tmp(5)
                    txtmail.Text = tmp(6)
                    txttelef.Text = tmp(7)
                    lblmonedaordenc.Text = DevMonedaSTR(Val(tmp(8)))
                    cmbambito.Text = lblmonedaordenc.Text
                    cmbtipomenda.Text = lblmonedaordenc.Text
                    Label129.Text = "Moneda"
                    txttasacambio.Text = My_Formati(DevMonedaValorcambioInternaDBL(cmbtipomenda.Text), decTot, 1)
                    ' Runs after the currency and rate are both set, since it works from them.
                    DeterminaElCambio()
                ElseIf Strings.Left(line.ToString, 1) = "~" Then
                ElseIf Strings.Left(line.ToString, 1) = "Ç" Then
                    tmp = Split(Mid(line.ToString + "^", 2), "^")
                    lblivaret.Text = My_Formati(tmp(0), decTot, 1)
                    lblislrret.Text = My_Formati(tmp(1), decTot, 1)
                    ' Only condition code 1 keeps credit terms; any other value, including an
                    ' unknown one, becomes code 0.
                    If LoDevConditionINT(tmp(5)) = 1 Then cmbcondicion.Text = LoDevConditionSTR(1) : Else : cmbcondicion.Text = LoDevConditionSTR(0)
                    ' Applies the side effects of the condition chosen above: due-date enablement,
                    ' payment label and debt definition.
                    PreparaCondicion()
                ElseIf Strings.Left(line.ToString, 1) = "{" Then
                    ' Item lines are tab-separated. Eight padding tabs let a line with as few as 7
                    ' fields be indexed up to 14 without an index error. An empty field at 9, 10
                    ' or 14 still fails CDbl and sends control to the Catch.
                    tmp = Split(Mid(line.ToString + vbTab + vbTab + vbTab + vbTab + vbTab + vbTab + vbTab + vbTab, 2), vbTab)
                    Dim esunitem As Boolean = True
                    ' Type 1 lines are not shown at all. Type 4 lines are shown but mark the whole
                    ' reception as already added to stock.
                    If Val(tmp(12)) = 1 Then
                        esunitem = False
                    ElseIf Val(tmp(12)) = 4 Then
                        PreAplicado = True
                    End If
                    If esunitem Then
                        ' Column 0 shows tmp(14) rounded to 3 decimals, and column 14 keeps the
                        ' unrounded value. Column 12 receives the numeric type code.
                        dbocitems.Rows.Add(My_Formati(tmp(14), 3, 0), tmp(1), tmp(2), tmp(3), tmp(4), My_Formati(tmp(5), decTot, 1), My_Formati(tmp(6), decTot, 1), tmp(7), tmp(8), CDbl(tmp(9)), CDbl(tmp(10)), tmp(11), Val(tmp(12)), "", CDbl(tmp(14)))
                    End If
                End If
            End While
            FileClose(1)
            lbldetordenc.Text = "Recepción " + enfile
            ' Counts only the rows actually added, so skipped type-1 lines are excluded.
            lblitemsordenc.Text = dbocitems.Rows.Count
            ' Falls back to the main currency when no "£" line set one.
            If lblmonedaordenc.Text = "" Then lblmonedaordenc.Text = Mone.ToString
            If lblobservaciones.Text <> "" Then MsgBox(lblobservaciones.Text, MsgBoxStyle.Information, "Observaciones de Recepción # " + enfile)
            If PreAplicado Then MsgBox("¡Las existencias de los productos de esta compra ya fueron incluidas en el inventario, solo se aplicaran las caracteristicas sin existencias!", MsgBoxStyle.Exclamation, "Existencia de productos ya incluida")
            cmbtipodoc.Focus()
            ' Reached only after every line parsed and the file closed.
            TraerOrdendeRecepcion = True
        Catch ex As Exception
            ' Fields already filled before the failing line stay on the form; the Enter-key caller
            ' clears them when False comes back.
            FileClose(1)
            TraerOrdendeRecepcion = False
        End Try
    End Function
    ''' <summary>
    ''' Restores the empty state shared by both load paths. Numeric labels become 0, and the time is
    ''' taken from the main form's clock label.
    ''' </summary>
    Public Sub limpiarOrdenesdeCompraPrev()
        Label129.Text = ""
        lblmonedaordenc.Text = ""
        lblstatusoc.Text = ""
        lbldetordenc.Text = "No Definida"
        txtnrordene.Text = ""
        lblfechaordenc.Text = ""
        lblitemsordenc.Text = ""
        txtrifprov.Text = vbNullString
        txtprov.Text = vbNullString
        txtidprov.Text = vbNullString
        txtdir.Clear()
        txttelef.Clear()
        txtmail.Clear()
        lblivaret.Text = 0
        lblislrret.Text = 0
        dbocitems.Rows.Clear()
        cmbtipomenda.Text = Mone.ToString
        txttasacambio.Text = 0
        ' Must be cleared here so a previous load's warning cannot carry over to the next
        ' document.
        PreAplicado = False
        lblocreg.Text = 0
        lblobservaciones.Text = 0
        lblobservadoc.Text = 0
        lblhora.Text = main.lblhora.Text
        lbltransporte.Text = ""
    End Sub
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ajustarpanel1()
    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        ' A row at 24 or less is treated as collapsed. Clicking expands it to its own height (80
        ' here) and focuses its first field; clicking again collapses it back to 24. ajustarpanel1
        ' then relayouts the panel in both cases.
        If TableLayoutPanel6.RowStyles(3).Height <= 24 Then
            TableLayoutPanel6.RowStyles(3).Height = 80
            txtdesc1.Focus()
        Else
            TableLayoutPanel6.RowStyles(3).Height = 24
        End If
        ajustarpanel1()
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If TableLayoutPanel6.RowStyles(2).Height <= 24 Then
            TableLayoutPanel6.RowStyles(2).Height = 220
            cmbtipodoc.Focus()
        Else
            TableLayoutPanel6.RowStyles(2).Height = 24
        End If
        ajustarpanel1()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        If TableLayoutPanel6.RowStyles(1).Height <= 24 Then
            TableLayoutPanel6.RowStyles(1).Height = 52
            Button10.Focus()
        Else
            TableLayoutPanel6.RowStyles(1).Height = 24
        End If
        ajustarpanel1()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If TableLayoutPanel6.RowStyles(0).Height <= 24 Then
            TableLayoutPanel6.RowStyles(0).Height = 52
            txtnrordene.Focus()
        Else
            TableLayoutPanel6.RowStyles(0).Height = 24
        End If
        ajustarpanel1()
    End Sub

    Private Sub linklabel1_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel1.MouseHover
        ' Hover turns the link red. The handlers that reset colour on leave use MyColorD3xD.
        LinkLabel1.ForeColor = Color.Red
    End Sub

    Private Sub linklabel2_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel2.MouseHover
        LinkLabel2.ForeColor = Color.Red
    End Sub

    Private Sub linklabel3_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel3.MouseHover
        LinkLabel3.ForeColor = Color.Red
    End Sub

    Private Sub linklabel4_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel4.MouseHover
        LinkLabel4.ForeColor = Color.Red
    End Sub

    Private Sub linklabel5_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel5.MouseHover
        LinkLabel5.ForeColor = Color.Red
    End Sub

    Private Sub linklabelbase_MouseHover(sender As Object, e As EventArgs) Handles linklabelbase.MouseHover
        linklabelbase.ForeColor = Color.Red
    End Sub

    Private Sub linklabelbase_MouseLeave(sender As Object, e As EventArgs) Handles linklabelbase.MouseLeave
        linklabelbase.ForeColor = MyColorD3xD
    End Sub

    Private Sub linklabelcostos_MouseHover(sender As Object, e As EventArgs) Handles linklabelcostos.MouseHover
        linklabelcostos.ForeColor = Color.Red
    End Sub

    Private Sub linklabelcostos_MouseLeave(sender As Object, e As EventArgs) Handles linklabelcostos.MouseLeave
        linklabelcostos.ForeColor = MyColorD3xD
    End Sub

    Private Sub linklabelimporta_MouseHover(sender As Object, e As EventArgs) Handles linklabelimporta.MouseHover
        linklabelimporta.ForeColor = Color.Red
    End Sub

    Private Sub linklabelimporta_MouseLeave(sender As Object, e As EventArgs) Handles linklabelimporta.MouseLeave
        linklabelimporta.ForeColor = MyColorD3xD
    End Sub

    Private Sub txtnrordene_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnrordene.KeyPress
        Dim convertcmp As Char
        convertcmp = e.KeyChar
        ' Lets through digits, backspace and Enter, and replaces every other key with Chr(0) so it
        ' is dropped. For Enter (13), the first test is True, its Not is False, and the OrElse
        ' clause passes it.
        If Not ((convertcmp < "0"c OrElse convertcmp > "9"c) AndAlso convertcmp <> ChrW(8)) OrElse convertcmp = ChrW(13) Then
            ' Do nothing.
        Else
            e.KeyChar = ChrW(0)
        End If
        If e.KeyChar = ChrW(13) Then
            ' The protocol combo picks the source: the reception file or the purchase order.
            ' Either failure clears the form.
            If cmbprotocolo.Text = "Recepción previa" Then
                If TraerOrdendeRecepcion(Val(txtnrordene.Text)) = False Then limpiarOrdenesdeCompraPrev()
            Else
                If TraerOrdendeCompra(Val(txtnrordene.Text)) = False Then limpiarOrdenesdeCompraPrev()
            End If
        End If
    End Sub

    Private Sub btnorden_Click(sender As Object, e As EventArgs) Handles btnorden.Click
        If cmbprotocolo.Text = "Recepción previa" Then
            ' The picker gets mode 1 and tag "14" for previous receptions, and mode 0 and tag "11"
            ' for purchase orders.
            ListOc.Preparic(1)
            ListOc.Tag = "14"
        Else
            ListOc.Preparic(0)
            ListOc.Tag = "11"
        End If
        ListOc.ShowDialog()
    End Sub

    ''' <summary>
    ''' truep = True locks: the order number becomes read-only and, after the flip below, every
    ''' listed control is disabled. False does the opposite.
    ''' </summary>
    Public Sub lockPanelPPal(truep As Boolean)
        txtnrordene.ReadOnly = truep
        ' Inverts the flag so the same variable can drive Enabled for the remaining controls.
        If truep Then : truep = False : Else : truep = True
        End If
        btnorden.Enabled = truep
        Button10.Enabled = truep
        cmbprotocolo.Enabled = truep

        cmbtipodoc.Enabled = truep
        cmbambito.Enabled = truep
        cmbcondicion.Enabled = truep
        cmbdeudadefine.Enabled = truep
        txtdateemite.Enabled = truep
        txtdatevence.Enabled = truep
        txtdateaplica.Enabled = truep
        txtnumfac.Enabled = truep
        txtcontrol.Enabled = truep
        txtna.Enabled = truep
        txtnvinculotne.Enabled = truep
        cmbtipomenda.Enabled = truep
        txttasacambio.Enabled = truep

        txtdesc1.Enabled = truep
        txtdesc2.Enabled = truep
        txtdesc3.Enabled = truep
        txtrec.Enabled = truep
        txtdescuentog1.Enabled = truep
        txtdescuentog2.Enabled = truep
        txtdescuentog3.Enabled = truep
        txtdescuentog4.Enabled = truep
        txtdescuentogex.Enabled = truep
        txtprobase.Enabled = truep
        txtflt.Enabled = truep
        txtotr.Enabled = truep
        txtfl1.Enabled = truep
        txtfl2.Enabled = truep
        txtindirec.Enabled = truep
        txtigtf.Enabled = truep
        grpshow1.Enabled = truep
        btnfinpaso1.Enabled = truep
        'BLOQUEO DE ELEMENTOS SEGUN AJUSTE

        If LimitarEdit Then LimitarOpcionesdeedicion()
    End Sub
    Sub LimitarOpcionesdeedicion()
        txtnrordene.ReadOnly = True
        btnorden.Enabled = False
    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        ' Answering No keeps the item. Yes advances the lblvoypor counter and prepares the next
        ' entry, but only when panel mode 1 is active.
        Dim eliminado As Int16 = MsgBox("¿Desea evitar la inclusión de este item en la compra?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Agregar Items desde Listado")
        If eliminado = vbNo Then Exit Sub
        If Val(lblpaneloc.Text) = 1 Then
            lblvoypor.Text = Val(lblvoypor.Text) + 1
            PrepararImportadelotrolado(Val(lblvoypor.Text))
        End If

    End Sub
    ''' <summary>
    ''' Ambit code 1 enables grpshow1 and disables both import groups. Any other code does the
    ''' reverse and reruns the import reset. Local totals are recomputed in both cases.
    ''' </summary>
    Sub PreparaAmbito()
        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            grppro.Enabled = False
            grpbase.Enabled = False
            grpshow1.Enabled = True
        Else
            grpshow1.Enabled = False
            grppro.Enabled = True
            grpbase.Enabled = True
            Dim ftafractambit As Double = 0
            ' The product base value is kept across clearImport and restored afterwards;
            ' non-numeric text becomes 0.
            If IsNumeric(txtprobase.Text) Then ftafractambit = txtprobase.Text
            clearImport()
            txtprobase.Text = ftafractambit

        End If
        SumarValorLocal()
    End Sub
    ''' <summary>
    ''' Condition 1 makes the due date editable, sets payment method 0 and debt definition 1.
    ''' Otherwise the due date is pinned to the emission date, the payment tag is 20, and the debt
    ''' becomes "No Genera Deuda" with its combo disabled.
    ''' </summary>
    Private Sub PreparaCondicion()
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            txtdatevence.Enabled = True
            lblpgonc.Text = DevMedioPagoSTR(0)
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
    ''' <summary>
    ''' Inverse of DevolverDeudadefineSTR. Any text other than the two known phrases, including "No
    ''' Genera Deuda", maps to 0, so the round trip holds for codes 0, 1 and 2.
    ''' </summary>
    Friend Function DevolverDeudadefineINT(alol As String) As Int16
        If alol = "Deuda indexada a Tasa de cambio" Then
            DevolverDeudadefineINT = 2
        ElseIf alol = "Deuda en Moneda Principal" Then
            DevolverDeudadefineINT = 1
        Else
            DevolverDeudadefineINT = 0
        End If
    End Function
    ''' <summary>
    ''' Every value other than 1 or 2 is shown as the no-debt text.
    ''' </summary>
    Friend Function DevolverDeudadefineSTR(alol As Int16) As String
        If alol = 1 Then
            DevolverDeudadefineSTR = "Deuda en Moneda Principal"
        ElseIf alol = 2 Then
            DevolverDeudadefineSTR = "Deuda indexada a Tasa de cambio"
        Else
            DevolverDeudadefineSTR = "No Genera Deuda"
        End If
    End Function
    ''' <summary>
    ''' Both linked-number fields are disabled first, then at most one is re-enabled, and only while
    ''' txtnumfac is enabled (that is, the panel is unlocked). Type 0 enables txtnvinculotne; types
    ''' 1 and 4 enable txtna. Types 2 and 5 only change the label, and unknown types show label 3.
    ''' </summary>
    Private Sub PreparaTipoDoc()
        txtna.Enabled = False
        txtnvinculotne.Enabled = False
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then
            Label13.Text = TipoDocCompraGastosSTR(0)
            If txtnumfac.Enabled Then txtnvinculotne.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            Label13.Text = TipoDocCompraGastosSTR(1)
            If txtnumfac.Enabled Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then
            Label13.Text = TipoDocCompraGastosSTR(2)
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then
            Label13.Text = TipoDocCompraGastosSTR(4)
            If txtnumfac.Enabled Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 5 Then
            Label13.Text = TipoDocCompraGastosSTR(5)
        Else
            Label13.Text = TipoDocCompraGastosSTR(3)
        End If
        label55.Text = Label13.Text + " "
    End Sub

    Private Sub cmbambito_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbambito.KeyPress
        If e.KeyChar = ChrW(13) Then cmbcondicion.Focus()
    End Sub

    Private Sub cmbambito_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbambito.SelectedIndexChanged
        ' Reacts only to user-driven changes. When the loader sets these combos from code, it
        ' calls the Prepara routines itself.
        If cmbambito.Focused = False Then Exit Sub
        PreparaAmbito()
    End Sub

    Private Sub cmbtipodoc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbtipodoc.KeyPress
        If e.KeyChar = ChrW(13) Then cmbambito.Focus()
    End Sub

    Private Sub cmbtipodoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbtipodoc.SelectedIndexChanged
        If cmbtipodoc.Focused = False Then Exit Sub
        PreparaTipoDoc()
    End Sub

    ''' <summary>
    ''' Enter skips to the invoice number when no debt definition can be chosen.
    ''' </summary>
    Private Sub cmbcondicion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbcondicion.KeyPress
        If e.KeyChar = ChrW(13) Then
            If cmbdeudadefine.Enabled Then
                cmbdeudadefine.Focus()
            Else
                txtnumfac.Focus()
            End If
        End If
    End Sub

    Private Sub cmbcondicion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbcondicion.SelectedIndexChanged
        If cmbcondicion.Focused = False Then Exit Sub
        PreparaCondicion()
    End Sub

    Private Sub txtdateaplica_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdateaplica.KeyPress
        If e.KeyChar = ChrW(13) Then cmbtipomenda.Focus()
    End Sub

    ''' <summary>
    ''' Does nothing without an order number. The status is 2 when every grid row has type 1 or 4;
    ''' otherwise it is 3.
    ''' </summary>
    Public Sub GuardaOrdenCompraAqui()
        Dim NewStatus As Int16
        If Val(txtnrordene.Text) = 0 Then Exit Sub
        NewStatus = 2 '"Orden de Compra Recibida"
        If RevisarOCprodProcesa() Then : Else : NewStatus = 3 '"Orden de Compra Recibida Procesada Parcial"
        End If
        Dim chcks As Int16 = 0
        ' Purchase-order layout; the field positions are listed in the comments below.
        Dim initemp1 As String = CStr(Val(txtnrordene.Text)) + "^" + main.LblFecaja.Text + "^" + txtidprov.Text + "^" + txtrifprov.Text + "^" + txtprov.Text + "^" + txtdir.Text + "^" + txtmail.Text + "^" + txttelef.Text + "^" + CStr(DevMonedaID(cmbtipomenda.Text)) + "^" + NewStatus.ToString + "^" + lblcompran.Text + "^" + CStr(txtdateemite.Value)
        '0                         1                 2           3               4               5       6       7                   8               9                           10
        ' numero de orden              ,fecha caja ,idprov         ,rifprov        ,nombre prov    ,dir    ,mail   ,telef              ,moneda ID      ,nuevostatus                ,num Trans creada
        'guarda la info de la orden de compra
        Dim initemp2 As String = ((CStr(CDbl(lblivaret.Text)) + "^" + CStr(CDbl(lblislrret.Text)) + "^" + lblpgonc.Text + "^Verificar^Verirficar^" + "^") + "^")

        If cmbprotocolo.Text = "Recepción previa" Then
            chcks = 1
            ' A previous reception uses record kind 1 and this 15-field layout instead. initemp2
            ' is still passed unchanged.
            initemp1 = CStr(Val(txtnrordene.Text)) + "^" + main.LblFecaja.Text + "^" + txtidprov.Text + "^" + txtrifprov.Text + "^" + txtprov.Text + "^" + lblobservadoc.Text + "^" + cmbtipodoc.Text + "^" + txtnumfac.Text + "^" + CStr(txtdateemite.Value) + "^" + lblhora.Text + "^" + lbltransporte.Text + "^" + lblobservaciones.Text + "^" + txtcontrol.Text + "^" + NewStatus.ToString + "^" + Val(lblocreg.Text).ToString
            '                      0                           ,1              , 2          ,3             , 4          ,5              ,6            ,7         , 8             ,9      ,10             , 11                    ,12          ,13               ,14 
        End If

        ' The record is saved before the status change, and both calls use the same kind and
        ' number.
        GuardaOrdenCompraoRecepction(chcks, dbocitems, Val(txtnrordene.Text), initemp1, initemp2, "", "")
        ChangeStatusOCandMore(chcks, Val(txtnrordene.Text), NewStatus)
        'ajustar estatus de orden de compra a recibido

    End Sub

    ''' <summary>
    ''' Counts rows whose type is 1 or 4 and returns True only when that count equals the row count.
    ''' An empty grid gives 0 = 0, so it returns True. Example: types 4, 4, 0 give 2 against 3 rows,
    ''' so it returns False and the saved status is 3.
    ''' </summary>
    Function RevisarOCprodProcesa() As Boolean
        Dim i As Integer
        Dim si As Integer = 0
        For i = 0 To dbocitems.Rows.Count - 1
            If Val(dbocitems(12, i).Value) = 1 Or Val(dbocitems(12, i).Value) = 4 Then
                si = si + 1
            End If
        Next
        If dbocitems.Rows.Count = si Then Return True Else Return False
    End Function
    Private Sub btndescascade_Click(sender As Object, e As EventArgs) Handles btndescascade.Click
        ' Copies the four cascade discount labels into the dialog before showing it modally.
        DctosCpras.txtdesa.Text = lbldesa.Text
        DctosCpras.txtdesb.Text = lbldesb.Text
        DctosCpras.txtdesc.Text = lbldesc.Text
        DctosCpras.txtdesd.Text = lbldesd.Text
        DctosCpras.ShowDialog()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles tlbaseajuste.Click
        ' Needs rows in db3 and a purchase number. An applied or partially applied purchase only
        ' disables the apply button.
        If db3.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = "" Then Exit Sub
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            tlaplicar.Enabled = False ' si la compra esta aplicada no es posible que entren en esta opcion
        Else
            Label63.BackColor = MyColorD3xD
            ' Disables the tabs while the adjustment panel is open.
            TabControl1.Enabled = False
            Label156.Text = Mone.ToString
            ' Label texts must be numeric, or CDbl throws.
            txtfixexento.Text = CDbl(lblex.Text)
            txtfixbase1.Text = CDbl(lbl1.Text)
            txtfixbase2.Text = CDbl(lbl2.Text)
            txtfixbase3.Text = CDbl(lbl3.Text)
            txtfixbase4.Text = CDbl(lbl4.Text)
            Dim tas(5) As Double
            tas(0) = txtdescuentogex.Text
            tas(1) = txtdescuentog1.Text
            tas(2) = txtdescuentog2.Text
            tas(3) = txtdescuentog3.Text
            tas(4) = txtdescuentog4.Text
            ' General discounts are zeroed before SumarCompra, so the recalculated totals exclude
            ' them.
            txtdescuentogex.Text = 0
            txtdescuentog1.Text = 0
            txtdescuentog2.Text = 0
            txtdescuentog3.Text = 0
            txtdescuentog4.Text = 0
            SumarCompra()
            ajustarfixes()
            ' Shows the adjustment panel at a fixed position after ajustarfixes has filled it.
            flp.Left = 70
            flp.Top = 197
            flp.Show()

        End If

    End Sub
End Class
