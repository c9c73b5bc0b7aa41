' Handles part of a purchase-entry form: it loads a purchase order or a prior reception by number,
' sets which header controls are enabled from scope, payment condition and document type, and runs
' a panel where the user overrides taxable bases. The protocol combo's text picks between the
' order path and the reception path, both when loading and when GuardaOrdenCompraAqui writes back
' through ModMain with a status derived from the item grid. The adjustment panel is opened by
' tlbaseajuste, recomputed by Ajustarfixes on each user edit of a fix box, and closed by Button1,
' which runs SumarCompra again. Most selection and text handlers act only while their control has
' focus, so changes made by code do not trigger recomputation.
Imports MySql.Data.MySqlClient
Imports <xmlns:ns="http://sri.gob.ec/XMLSchema.xsd">
Imports System.Data
Imports DPFP
Imports DPFP.Verification
Imports DPFP.Capture
Imports zxing
Imports System.ComponentModel


Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps only digits, backspace and Enter; any other key becomes Chr(0), which the TextBox
    ''' ignores. On Enter it loads the reception ("Recepción previa") or the purchase order whose
    ''' number is Val of the text (empty text gives 0), and a failed load clears the previously
    ''' loaded order data.
    ''' </summary>
    Private Sub Txtnrordene_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnrordene.KeyPress
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            If cmbprotocolo.Text = "Recepción previa" Then
                If Not TraerOrdendeRecepcion(Val(txtnrordene.Text)) Then
                    LimpiarOrdenesdeCompraPrev()
                End If
            Else
                If Not TraerOrdendeCompra(Val(txtnrordene.Text)) Then
                    LimpiarOrdenesdeCompraPrev()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares the list dialog in reception mode (1, tag "14") or order mode (0, tag "11") from
    ''' the protocol text; both are set before ShowDialog, so they are in place while the modal
    ''' dialog runs.
    ''' </summary>
    Private Sub btnorden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnorden.Click
        If cmbprotocolo.Text = "Recepción previa" Then
            ListOc.Preparic(1)
            ListOc.Tag = "14"
        Else
            ListOc.Preparic(0)
            ListOc.Tag = "11"
        End If
        ListOc.ShowDialog()
    End Sub
    ''' <summary>
    ''' truep first decides whether the order number is read-only, then is inverted, so every other
    ''' header control is enabled exactly when the number box is editable; LockPanelPPal(True) makes
    ''' txtnrordene read-only and disables the picker, combos, dates, discount boxes, grpshow1 and
    ''' btnfinpaso1.
    ''' </summary>
    Sub LockPanelPPal(ByVal truep As Boolean)
        txtnrordene.ReadOnly = truep

        If truep = False Then
            truep = True
        Else
            truep = False
        End If
        btnorden.Enabled = truep
        Button10.Enabled = truep
        cmbprotocolo.Enabled = truep
        cmbtipodoc.Enabled = truep
        cmbambito.Enabled = truep
        cmbcondicion.Enabled = truep
        cmbDefinitionDeuda.Enabled = truep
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
        Txtigtf.Enabled = truep
        grpshow1.Enabled = truep
        btnfinpaso1.Enabled = truep

    End Sub

    ''' <summary>
    ''' Freezes only the order number and its picker; every other header control keeps its current
    ''' state.
    ''' </summary>
    Public Sub LimitarOpcionesdeedicion()
        txtnrordene.ReadOnly = True
        btnorden.Enabled = False
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Dim respuesta As Short
        ' MsgBox returns 7 for No, which leaves without changes.
        respuesta = MsgBox("¿Desea evitar la inclusión de este item en la compra?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Agregar Items desde Listado")
        If respuesta = 7 Then
            Exit Sub
        Else

            ' Yes does something only when lblpaneloc holds 1: the lblvoypor position counter goes
            ' up by one and the import is prepared for the item at that new position, so the
            ' current item is passed over.
            If Val(lblpaneloc.Text) = 1 Then
                lblvoypor.Text = Val(lblvoypor.Text) + 1
                PrepararImportadelotrolado(Val(lblvoypor.Text))
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scope 1 from LoDevAmbitoINT enables grpshow1 and disables grppro and grpbase; any other
    ''' scope does the reverse and keeps txtprobase across ClearImport by reading it first, e.g.
    ''' "150" comes back as 150 while non-numeric text comes back as 0. Both branches end by
    ''' recomputing through SumarValorLocal.
    ''' </summary>
    Sub PreparaAmbito()
        Dim newp As Double
        newp = 0

        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            grppro.Enabled = False
            grpbase.Enabled = False
            grpshow1.Enabled = True
        Else
            grpshow1.Enabled = False
            grppro.Enabled = True
            grpbase.Enabled = True
            If IsNumeric(txtprobase.Text) Then
                newp = txtprobase.Text
            End If
            ClearImport()
            txtprobase.Text = newp
        End If
        SumarValorLocal()
    End Sub

    Private Sub PreparaCondicion()
        ' Condition 1 (credit) lets the user pick a due date; any other condition copies the issue
        ' date into the due date and locks it.
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            'Credito
            txtdatevence.Enabled = True
        Else
            'Contado
            txtdatevence.Value = txtdateemite.Value
            txtdatevence.Enabled = False
        End If
    End Sub

    Private Sub PreparaTipoDoc()
        ' Both linked-number boxes start disabled and each branch re-enables at most one, and only
        ' while txtnumfac is enabled, so a locked header leaves both off. Code 0 opens
        ' txtnvinculotne, codes 1 and 4 open txtna, 2 and 5 only relabel, and any other code takes
        ' the label for 3.
        txtna.Enabled = False
        txtnvinculotne.Enabled = False

        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then
            Label13.Text = TipoDocCompraGastosSTR(0)

            If txtnumfac.Enabled = True Then
                txtnvinculotne.Enabled = True
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            Label13.Text = TipoDocCompraGastosSTR(1)

            If txtnumfac.Enabled = True Then
                txtna.Enabled = True
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then
            Label13.Text = TipoDocCompraGastosSTR(2)
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then
            Label13.Text = TipoDocCompraGastosSTR(4)

            If txtnumfac.Enabled = True Then
                txtna.Enabled = True
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 5 Then
            Label13.Text = TipoDocCompraGastosSTR(5)
        Else
            Label13.Text = TipoDocCompraGastosSTR(3)
        End If

        ' label55 mirrors Label13 with one trailing space.
        label55.Text = Label13.Text + " "
    End Sub

    Private Sub cmbambito_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbambito.KeyPress
        ' Enter moves focus from scope to condition, continuing the keyboard chain that starts at
        ' the document type.
        If e.KeyChar = Chr(13) Then
            cmbcondicion.Focus()
        End If
    End Sub

    Private Sub cmbambito_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbambito.SelectedIndexChanged
        ' The Focused check limits this to user selections; when code sets the index while another
        ' control has focus, the scope setup is not rerun.
        If cmbambito.Focused = False Then
            Exit Sub
        End If
        PreparaAmbito()
    End Sub

    Private Sub cmbtipodoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbtipodoc.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbambito.Focus()
        End If
    End Sub

    Private Sub cmbtipodoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbtipodoc.SelectedIndexChanged
        ' Same focus guard as the scope combo, so only user changes rerun the document-type setup.
        If cmbtipodoc.Focused = False Then
            Exit Sub
        End If
        PreparaTipoDoc()
    End Sub

    Private Sub cmbcondicion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcondicion.SelectedIndexChanged
        ' Same focus guard; only a user change forces or frees the due date.
        If cmbcondicion.Focused = False Then
            Exit Sub
        End If
        PreparaCondicion()
    End Sub

    Private Sub Txtdateaplica_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdateaplica.KeyPress
        ' Enter moves from the application date to the currency combo.
        If e.KeyChar = Chr(13) Then
            cmbtipomenda.Focus()
        End If
    End Sub

    Public Sub GuardaOrdenCompraAqui()
        ' Nothing is saved without an order number (Val gives 0 for empty or non-numeric text).
        If Val(txtnrordene.Text) = 0 Then
            Exit Sub
        End If

        ' Status 2 when RevisarOCprodProcesa finds every item line in state 1 or 4, otherwise 3;
        ' the same status goes to both the local save and the status change.
        Dim tempstatus As Short = 2
        If RevisarOCprodProcesa() = False Then
            tempstatus = 3
        End If

        Dim myprotocol As Short = 0 '0-ordencompra ; 1-Recepcion
        '0Codigo / 1N/A / 2ID Proveedor / 3Rif Prov / 4Proveedor / 5Dir / 6Correo / 7Telef / 8Moneda Ingreso / 9Estatus / 10Comprador / 11Fecha Emisión 
        Dim stratributos As String = Val(txtnrordene.Text) & "^" & Main.LblFecaja.Text & "^" & txtidprov.Text & "^" & txtrifprov.Text & "^" & txtprov.Text & "^" & txtdir.Text & "^" & txtmail.Text & "^" & txttelef.Text & "^" & DevMonedaID(cmbtipomenda.Text) & "^" & tempstatus & "^" & lblcompran.Text & "^" & txtdateemite.Value
        'suman-12 reten iva-13 reten ISLR-14 enter-15 Codigo relacion reten-16 N/Adepends-17 N/Ahay datos-18 N/Adepends-19 N/Ahay datos-
        '20 N/A-21 N/A

        Dim strupload As String = CDbl(lblivaret.Text) & "^" & CDbl(lblislrret.Text) & "^" & "Key: " & 0 & "^" & "Verificar" & "^" & "Verirficar" & "^"
        ' strupload starts with the two withheld amounts parsed by CDbl (which throws on
        ' non-numeric label text), then fixed key and text fields; these two lines append two
        ' empty fields.
        strupload = strupload & "^"
        strupload = strupload & "^"

        ' The reception protocol replaces the order attribute layout with a longer one that
        ' carries document type, number, date, time, transport, notes, control number, status and
        ' lblocreg.
        If cmbprotocolo.Text = "Recepción previa" Then
            myprotocol = 1
            '0Codigo / 1N/A / 2ID Proveedor / 3Rif Prov / 4Proveedor / 5Dir / 6Correo / 7Telef / 8Moneda Ingreso / 9Estatus / 10Comprador / 11Fecha Emisión 
            stratributos = Val(txtnrordene.Text) & "^" & Main.LblFecaja.Text & "^" & txtidprov.Text & "^" & txtrifprov.Text & "^" & txtprov.Text & "^" & lblobservadoc.Text & "^" & cmbtipodoc.Text & "^" & txtnumfac.Text & "^" & txtdateemite.Value & "^" & lblhora.Text & "^" & lbltransporte.Text & "^" & lblobservaciones.Text & "^" & txtcontrol.Text & "^" & tempstatus & "^" & Val(lblocreg.Text)
        End If

        'LOCAL
        ModMain.GuardaOrdenCompraoRecepction(myprotocol, dbocitems, Val(txtnrordene.Text), stratributos, strupload, "", "")
        'CLONE/CLOUD
        ModMain.ChangeStatusOCandMore(myprotocol, Val(txtnrordene.Text), tempstatus)
    End Sub

    ''' <summary>
    ''' Counts grid rows whose column 12 holds 1 or 4 and returns True only when that count equals
    ''' the row count. States 1,4,1 give 3 of 3 and True; states 1,2 give 1 of 2 and False; an empty
    ''' grid gives 0 = 0 and True. Val turns empty or non-numeric cells into 0, which is never
    ''' counted.
    ''' </summary>
    Public Function RevisarOCprodProcesa() As Boolean

        Dim validosencien As Integer = 0
        Dim i As Integer

        For i = 0 To dbocitems.Rows.Count - 1
            If Val(dbocitems.Item(12, i).Value) = 1 Or Val(dbocitems.Item(12, i).Value) = 4 Then
                validosencien = validosencien + 1
            End If
        Next
        If dbocitems.Rows.Count = validosencien Then
            Return True
        End If
        Return False
    End Function

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndescascade.Click
        ' Copies the four discount labels into the discount dialog before showing it modally.
        DctosCpras.txtdesa.Text = lbldesa.Text
        DctosCpras.txtdesb.Text = lbldesb.Text
        DctosCpras.txtdesc.Text = lbldesc.Text
        DctosCpras.txtdesd.Text = lbldesd.Text
        DctosCpras.ShowDialog()
    End Sub

    Private Sub tlbaseajuste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbaseajuste.Click
        ' The panel opens only when there are products, a buyer label is filled and the purchase
        ' is not applied fully or partially; an applied purchase also disables tlaplicar.
        If DbProductos.Rows.Count = 0 Then
            Exit Sub
        End If
        If lblcompran.Text = "" Then
            Exit Sub
        End If
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            tlaplicar.Enabled = False
            Exit Sub
        End If

        Label63.BackColor = MyColorDordaBex

        ' Tabs stay disabled while flp is visible; Button1 re-enables them.
        TabControl1.Enabled = False
        Label156.Text = Mone.ToString
        ' Fix boxes are seeded from the bases currently shown, before the global discounts are
        ' cleared below.
        txtfixexento.Text = CDbl(lblex.Text)
        txtfixbase1.Text = CDbl(lbl1.Text)
        txtfixbase2.Text = CDbl(lbl2.Text)
        txtfixbase3.Text = CDbl(lbl3.Text)
        txtfixbase4.Text = CDbl(lbl4.Text)

        Dim olddesc(5) As Double
        olddesc(0) = txtdescuentogex.Text
        olddesc(1) = txtdescuentog1.Text
        olddesc(2) = txtdescuentog2.Text
        olddesc(3) = txtdescuentog3.Text
        olddesc(4) = txtdescuentog4.Text
        ' Global discounts are zeroed and totals recomputed before Ajustarfixes, which then writes
        ' each discount as the gap between a label base and its fix value.
        txtdescuentogex.Text = 0
        txtdescuentog1.Text = 0
        txtdescuentog2.Text = 0
        txtdescuentog3.Text = 0
        txtdescuentog4.Text = 0
        SumarCompra()
        Ajustarfixes()

        flp.Left = 70
        flp.Top = 197

        flp.Show()

    End Sub

    ''' <summary>
    ''' Non-numeric fix boxes count as 0. Tax per bracket is base times rate over 100 for Iva1 to
    ''' Iva3, while bracket 4 uses a 0 rate, so lblrp4 is always 0 and base5 gets no tax line.
    ''' Example: lbl1 1000, fix 900 and Iva1 12 give a discount of 100 and lblrp1 108.
    ''' </summary>
    Public Sub Ajustarfixes()
        Dim base1 As Double = 0
        Dim base2 As Double = 0
        Dim base3 As Double = 0
        Dim base4 As Double = 0
        Dim base5 As Double = 0
        Dim exento As Double = 0


        If IsNumeric(txtfixbase1.Text) Then
            base1 = txtfixbase1.Text
        End If
        If IsNumeric(txtfixbase2.Text) Then
            base2 = txtfixbase2.Text
        End If
        If IsNumeric(txtfixbase3.Text) Then
            base3 = txtfixbase3.Text
        End If
        If IsNumeric(txtfixbase4.Text) Then
            base4 = txtfixbase4.Text
        End If
        If IsNumeric(txtfixbase5.Text) Then
            base5 = txtfixbase5.Text
        End If

        If IsNumeric(txtfixexento.Text) Then
            exento = txtfixexento.Text
        End If


        lblrp1.Text = My_Formati(base1 * Format(Iva1, "00.00") / 100, decTot, 1)
        lblrp2.Text = My_Formati(base2 * Format(Iva2, "00.00") / 100, decTot, 1)
        lblrp3.Text = My_Formati(base3 * Format(Iva3, "00.00") / 100, decTot, 1)
        lblrp4.Text = My_Formati(base4 * Format(0, "00.00") / 100, decTot, 1)

        txtdescuentog1.Text = My_Formati(lbl1.Text - base1, decTot, 1)
        txtdescuentog2.Text = My_Formati(lbl2.Text - base2, decTot, 1)
        txtdescuentog3.Text = My_Formati(lbl3.Text - base3, decTot, 1)
        txtdescuentog4.Text = My_Formati(lbl4.Text - base4, decTot, 1)
        txtdescuentog5.Text = My_Formati(lbl5.Text - base5, decTot, 1)
        txtdescuentogex.Text = My_Formati(lblex.Text - exento, decTot, 1)

        ' The new total adds the five fix bases, the exempt value, the four tax labels and
        ' lbltfletes; the label texts are converted to numbers because a Double operand is
        ' present.
        lblnewajust.Text = My_Formati(base1 + base2 + base3 + base4 + base5 + exento + lblrp1.Text + lblrp2.Text + lblrp3.Text + lblrp4.Text + lbltfletes.Text, decTot, 1)

    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes the panel, re-enables the tabs and recomputes totals with the discounts
        ' Ajustarfixes left in the discount boxes.
        TabControl1.Enabled = True
        flp.Hide()
        SumarCompra()
    End Sub

    ''' <summary>
    ''' Both decimal keys go through Cambiadecimales first; then only digits, backspace, Enter,
    ''' comma and period pass. Enter walks fixbase1, 2, 3, 4, 5, exento and finally Button1.
    ''' </summary>
    Private Sub Txtfixbase1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtfixbase2.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same filter as fixbase1; Enter moves to fixbase3.
    ''' </summary>
    Private Sub Txtfixbase2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase2.KeyPress

        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtfixbase3.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves to fixbase4.
    ''' </summary>
    Private Sub Txtfixbase3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtfixbase4.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves to fixbase5.
    ''' </summary>
    Private Sub Txtfixbase4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtfixbase5.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves to the exempt box.
    ''' </summary>
    Private Sub Txtfixbase5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixbase5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            txtfixexento.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves to the close button, ending the chain.
    ''' </summary>
    Private Sub Txtfixexento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfixexento.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Dim keyAscii As Integer = AscW(e.KeyChar)
        If (keyAscii >= 48 AndAlso keyAscii <= 57) OrElse keyAscii = 8 OrElse keyAscii = 13 OrElse keyAscii = 44 OrElse keyAscii = 46 Then
        Else
            e.KeyChar = Chr(0)
        End If
        If e.KeyChar = Chr(13) Then
            Button1.Focus()

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Recomputes only on user typing; tlbaseajuste fills these boxes while they lack focus and
    ''' then calls Ajustarfixes once itself.
    ''' </summary>
    Private Sub Txtfixbase1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixbase1.TextChanged
        If txtfixbase1.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub

    Private Sub Txtfixbase2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixbase2.TextChanged
        If txtfixbase2.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub

    Private Sub Txtfixbase3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixbase3.TextChanged
        If txtfixbase3.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub

    Private Sub Txtfixbase4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixbase4.TextChanged
        If txtfixbase4.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub

    Private Sub Txtfixexento_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixexento.TextChanged
        If txtfixexento.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub
    Private Sub Txtfixbase5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfixbase5.TextChanged
        If txtfixbase5.Focused = False Then
            Exit Sub
        End If
        Ajustarfixes()
    End Sub
    ''' <summary>
    ''' Only user selections run this. Price levels 1 to 3 take the matching label price, but when
    ''' the lot currency from Label136 differs from Mone the matching text-box price is used
    ''' instead; any other text sets the price to 0.
    ''' </summary>
    Private Sub cmbpricelote_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbpricelote.SelectedIndexChanged
        If cmbpricelote.Focused = False Then
            Exit Sub
        End If
        lblmonelote.Text = Label136.Text

        If cmbpricelote.Text = "Precio 1" Then
            lblpreciolote.Text = lblpreciop1.Text

            If lblmonelote.Text <> Mone.ToString Then
                lblpreciolote.Text = txtprecio1.Text
            End If

        ElseIf cmbpricelote.Text = "Precio 2" Then
            lblpreciolote.Text = lblpreciop2.Text

            If lblmonelote.Text <> Mone.ToString Then
                lblpreciolote.Text = txtprecio2.Text
            End If

        ElseIf cmbpricelote.Text = "Precio 3" Then
            lblpreciolote.Text = lblpreciop3.Text

            If lblmonelote.Text <> Mone.ToString Then
                lblpreciolote.Text = txtprecio3.Text
            End If

        Else
            lblpreciolote.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns True when lista_compras has a row with this document number for this provider. A
    ''' failed connection or a query exception also returns False, and the connection is closed on
    ''' both the normal and the exception path.
    ''' </summary>
    Private Function VerificarSiExisteoNoDoc(ByVal inlndoc As String, ByVal inlidprov As Integer) As Boolean
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return False
        End If
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' MyCommand is shared, so parameters are cleared before and after use to keep earlier
            ' or later queries from seeing @numerof.
            MyCommand.Parameters.Clear()
            MyCommand.CommandText = "select buy_codigo from lista_compras where buy_numerof=@numerof and buy_idprov=" & inlidprov & ";"
            MyCommand.Parameters.AddWithValue("@numerof", inlndoc)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()

            Dim DeviceRegister As Boolean = False
            If MyData.Rows.Count > 0 Then
                DeviceRegister = True
            End If
            CN_Close(CoN)
            Return DeviceRegister
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    Private Sub mnuaddfileprod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddfileprod.Click
        ' Opens the product file dialog modally.
        FileCompras.ShowDialog()
    End Sub
End Class
