' A purchase-order form that loads lookup lists and the last order on open, and clears the
' provider and payment fields. SumaOrden recalculates the subtotals, taxes, retentions and totals
' from the rows of db1. The form also locks or unlocks editing, filters keystrokes on the entry
' line and starts a new order after offering to save a pending one. Grid columns carry fixed
' roles: 0 is the article count, 1 the code, 3 the tax name, 6 the amount, 8 a type and 12 a flag.
' MyPagina_PDF parses the total labels back with CDbl, so SumaOrden must have filled them first.
Partial Public Class OrdenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the provider dialog only when it is not already open, and stores 6 in its lblaccion
    ''' before the modal call so the value is there when that form runs.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If FormIsOpenYet("proveedor") = False Then
            proveedor.lblaccion.Text = 6
            proveedor.ShowDialog()
        Else
            MsgBox("¡Ya esta abierto el módulo de proveedores!", MsgBoxStyle.Exclamation, "Proveedores")
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to an empty order: status label set to status 0, provider and payment
    ''' fields blanked, credit days set to 0, and every grid row removed after mostrardetallito
    ''' runs.
    ''' </summary>
    Private Sub LimpiarTodo()
        Label23.Text = LoStatusOrdenCompraSTR(0)
        txtprov.Text = ""
        txtrifprov.Text = ""
        txttelef.Text = ""
        txtidprov.Text = ""
        txtdir.Text = ""
        txtmail.Text = ""
        cmbmedio.Text = ""
        txtref.Text = ""
        txtdetails.Text = ""
        txtivaret.Text = ""
        txtislr.Text = ""
        pxiva.Text = ""
        cmbdefine.Text = "Medio de pago No definido"
        nudays.Value = 0
        mostrardetallito()
        db1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Fills the lookup lists, loads exchange rates and local configuration, and builds the
    ''' currency list before preparing columns and the exchange rate. It then clears the form and
    ''' shows the order whose number comes from the sequential counter.
    ''' </summary>
    Private Sub Orden_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label23.BackColor = MyColorD3xD
        Label4.BackColor = MyColorD3xD
        Label19.Text = IDpais.ToString
        Label2.Text = Mone.ToString
        Label1.Text = "Sub Total"
        Label8.Text = "Total " & IVApais.ToString
        Label5.Text = "Total"
        lblordennro.Text = 0
        Txtordensita.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        Me.Text = "Nueva Orden de Compra"
        Cmbtipoproducto.Items.Clear()
        Cmbtipoproducto.Items.Add("Productos")
        Cmbtipoproducto.Items.Add("Servicios")
        Cmbtipoproducto.Text = "Productos"
        cmbdefine.Items.Clear()
        cmbdefine.Items.Add("Medio de pago No definido")
        cmbdefine.Items.Add("Contado")
        cmbdefine.Items.Add("Crédito")
        cmbdefine.Text = "Medio de pago No definido"
        ListarCosas()
        Call ReCargarTasasdeCambio()
        CONF_LOCAL_OPEN()
        cmbtipomenda.Items.Clear()
        cmbtipomenda.Items.Add(Mone.ToString)
        ' Secondary currencies are offered only when configured, so the list holds one to three
        ' entries.
        If Monex1.ToString <> "" Then cmbtipomenda.Items.Add(Monex1.ToString)
        If Monex2.ToString <> "" Then cmbtipomenda.Items.Add(Monex2.ToString)
        cmbtipomenda.Text = Mone.ToString
        ' Tag keeps the currency selected at load.
        cmbtipomenda.Tag = Mone.ToString
        PrepararColumnas()
        DeterminaElCambio()
        Me.Location = New Point(4, 6)
        lbldate.Text = Main.LblFecaja.Text
        Label22.Text = IVApais.ToString & " %"
        Label18.Text = " - T. Ret. " & IVApais.ToString
        lblsearch.Text = ""
        cmbmedio.Text = ""
        cmbmedio.Items.Clear()
        cmbmedio.Items.Add("Deposito")
        cmbmedio.Items.Add("Efectivo")
        cmbmedio.Items.Add("Transferencia")
        cmbmedio.Items.Add("Definir luego")
        txtivaret.Enabled = False
        ' The IVA retention field stays disabled unless the business is a retention agent.
        If IsAgenteRetIva = True Then txtivaret.Enabled = True
        If Not IsContribuyente Then pxiva.Text = DevTaxNameSTR(0)
        Call LimpiarTodo()
        ' Val turns non-numeric counter text into 0 before the order is shown.
        imaxlejos = CInt(Val(LoadSecuencial_Numbers("n"c)))
        Call MostrarOrdensitas(imaxlejos)
        ToolStrip1.Focus()
    End Sub
    ''' <summary>
    ''' truep=True makes the text boxes read-only, and the flip at 95 then disables the buttons,
    ''' combos and payment panels; lockFunciones(False) opens both groups for editing.
    ''' </summary>
    Sub lockFunciones(truep As Boolean)
        txtrifprov.ReadOnly = truep
        txtsearch.ReadOnly = truep
        txtref.ReadOnly = truep
        txtdetails.ReadOnly = truep
        txtislr.ReadOnly = truep
        txtivaret.ReadOnly = truep
        txtconcepto.ReadOnly = truep
        txtcosto.ReadOnly = truep
        txtcant.ReadOnly = truep
        txtobservaciones.ReadOnly = truep
        If truep = False Then
            truep = True
        Else
            truep = False
        End If
        Button10.Enabled = truep
        Cmbtipoproducto.Enabled = truep
        Button2.Enabled = truep
        cmbtipomenda.Enabled = truep
        chkexiste.Enabled = truep
        CmbUni.Enabled = truep
        pxiva.Enabled = truep
        Cmbempaque.Enabled = truep
        cmbdefine.Enabled = truep
        pnlcash.Enabled = truep
        pnlcredit.Enabled = truep
    End Sub

    ''' <summary>
    ''' The unit list comes from Dev_Medidad_ListAdd, packaging is a fixed list, and the tax list
    ''' defaults to tax name 1.
    ''' </summary>
    Sub ListarCosas()
        Call Dev_Medidad_ListAdd(CmbUni)
        Cmbempaque.Items.Clear()
        Cmbempaque.Items.Add("N/A")
        Cmbempaque.Items.Add("CAJA")
        Cmbempaque.Items.Add("BULTO")
        Cmbempaque.Items.Add("SACO")
        Cmbempaque.Items.Add("EMPAQ")
        Cmbempaque.Items.Add("CESTA")
        Cmbempaque.Items.Add("GAVER")
        Cmbempaque.Items.Add("POTE")
        Cmbempaque.Items.Add("BLIST")
        Cmbempaque.Items.Add("BOLSA")

        Call Dev_Tax_ListAdd(pxiva)
        pxiva.Text = DevTaxNameSTR(1)
    End Sub
    ''' <summary>
    ''' Records the selected row in slrow and enables the return and product-edit tools only while
    ''' the order can still be saved; an empty grid exits before CurrentRow is read.
    ''' </summary>
    Private Sub Hacer()
        If db1.Rows.Count = 0 Then Exit Sub
        slrow = db1.CurrentRow.Index
        If tlsave.Enabled = True Then
            tldevol1.Enabled = True
            TlEditProd.Enabled = True
        End If
    End Sub


    Private Sub db1_Click(sender As Object, e As EventArgs) Handles db1.Click
        Call Hacer()
    End Sub

    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles db1.KeyUp
        Call Hacer()
    End Sub
    ''' <summary>
    ''' Buckets each row's amount (column 6) by its tax name (column 3), matching DevTaxNameSTR(1)
    ''' to (5), with anything else counted as exempt. Taxes, retentions and the net total are
    ''' derived from those buckets and written to the labels.
    ''' </summary>
    Friend Sub SumaOrden()
        Dim m1, m2, m3, m4, m5, mex As Double, a As Short
        Dim totalItems As Double = 0
        m1 = 0 : m2 = 0 : m3 = 0 : m4 = 0 : m5 = 0 : mex = 0
        Dim isIVARET As Double = 0
        Dim isISLARET As Double = 0
        If IsNumeric(txtivaret.Text) = True Then
            ' Percentages above 100 are clamped back to 100 in the box before being read.
            If txtivaret.Text > 100 Then txtivaret.Text = 100
            isIVARET = CDbl(txtivaret.Text)
        End If
        If IsNumeric(txtislr.Text) = True Then
            If txtislr.Text > 100 Then txtislr.Text = 100
            isISLARET = CDbl(txtislr.Text)
        End If
        Dim SubAc As Integer = 0
        For a = 0 To db1.Rows.Count - 1
            Dim yo As Double = 0
            If db1.Item(3, a).Value = DevTaxNameSTR(1) Then
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                m1 = m1 + yo
            ElseIf db1.Item(3, a).Value = DevTaxNameSTR(2) Then
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                m2 = m2 + yo
            ElseIf db1.Item(3, a).Value = DevTaxNameSTR(3) Then
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                m3 = m3 + yo
            ElseIf db1.Item(3, a).Value = DevTaxNameSTR(4) Then
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                m4 = m4 + yo
            ElseIf db1.Item(3, a).Value = DevTaxNameSTR(5) Then
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                m5 = m5 + yo
            Else
                If IsNumeric(db1.Item(6, a).Value) = True Then yo = db1.Item(6, a).Value
                mex = mex + yo
            End If
            ' Rows whose column 12 equals 1 are painted light green and counted into Label28.
            If Val(db1.Item(12, a).Value) = 1 Then
                ColorearUnaLinea(db1, a, Color.LightGreen)
                SubAc = SubAc + 1
            End If
            ' Column 0 must be numeric in every row or CDbl fails here.
            totalItems = totalItems + CDbl(db1.Item(0, a).Value)
        Next
        Dim subtotalito As Double = m1 + m2 + m3 + m4 + m5 + mex
        LBLSUBtotal.Text = My_Formati(subtotalito, decTot, 1)
        lblb1.Text = My_Formati(m1, decTot, 1)
        lblb2.Text = My_Formati(m2, decTot, 1)
        lblb3.Text = My_Formati(m3, decTot, 1)
        lblb4.Text = My_Formati(m4, decTot, 1)
        lblb5.Text = My_Formati(m5, decTot, 1)
        lblex.Text = My_Formati(mex, decTot, 1)
        Dim valIva1, valIva2, valIva3, valIva4 As Double
        ' Tax equals bucket times rate over 100, with the rate passed through Format "00.00"
        ' first; m1=200 at Iva1=16 gives 32.
        valIva1 = (m1 * CDbl(Format(Iva1, "00.00"))) / 100
        valIva2 = (m2 * CDbl(Format(Iva2, "00.00"))) / 100
        valIva3 = (m3 * CDbl(Format(Iva3, "00.00"))) / 100
        ' The fourth bucket is multiplied by 0, so valIva4 is 0, and no tax is computed for m5 at
        ' all.
        valIva4 = (m4 * CDbl(Format(0, "00.00"))) / 100
        lbli1.Text = My_Formati(valIva1, decTot, 1)
        lbli2.Text = My_Formati(valIva2, decTot, 1)
        lbli3.Text = My_Formati(valIva3, decTot, 1)
        lbli4.Text = My_Formati(valIva4, decTot, 1)
        lblimpuestos.Text = My_Formati(valIva1 + valIva2 + valIva3 + valIva4, decTot, 1)

        ' The label shows EX with no tax and the single rate when only one bucket carries tax.
        ' When two or more buckets do, it shows "MAS %".
        If valIva1 = 0 And valIva2 = 0 And valIva3 = 0 And valIva4 = 0 Then
            lbliva.Text = "EX"
        ElseIf valIva1 > 0 And valIva2 = 0 And valIva3 = 0 And valIva4 = 0 Then
            lbliva.Text = Format(Iva1, "00.00") & " %"
        ElseIf valIva2 > 0 And valIva1 = 0 And valIva3 = 0 And valIva4 = 0 Then
            lbliva.Text = Format(Iva2, "00.00") & " %"
        ElseIf valIva3 > 0 And valIva1 = 0 And valIva2 = 0 And valIva4 = 0 Then
            lbliva.Text = Format(Iva3, "00.00") & " %"
        ElseIf valIva4 > 0 And valIva1 = 0 And valIva2 = 0 And valIva3 = 0 Then
            lbliva.Text = Format(0, "00.00") & " %"
        Else
            lbliva.Text = "MAS %"
        End If
        If IsAgenteRetIva = False Then
            txtivaret.Text = 0
        End If
        Dim valivaret As Double = 0
        Dim valIslR As Double = 0
        ' IVA retention is a percentage of the total tax, not of the base: tax 32 at 75 % retains
        ' 24.
        If isIVARET > 0 Then
            Dim baseimp As Double = valIva1 + valIva2 + valIva3 + valIva4
            valivaret = (baseimp * CDbl(Format(isIVARET, "00.00"))) / 100
        End If
        ' ISLR retention applies to buckets 1 to 4 only, leaving m5 and exempt amounts out: base
        ' 200 at 2 % gives 4.
        If isISLARET > 0 Then
            Dim baseimp As Double = m1 + m2 + m3 + m4
            valIslR = (baseimp * CDbl(Format(isISLARET, "00.00"))) / 100
        End If
        lblivaretbs.Text = My_Formati(valivaret, decTot, 1)
        lblislrbs.Text = My_Formati(valIslR, decTot, 1)
        ' The total is rebuilt from the formatted subtotal and tax labels, so it uses the rounded
        ' displayed values: 200 + 32 − (24 + 4) = 204.
        lbltotalventa.Text = My_Formati((CDbl(LBLSUBtotal.Text) + CDbl(lblimpuestos.Text)) - (valivaret + valIslR), decTot, 1)
        Label28.Text = SubAc
        lbltotalarticulos.Text = My_Formati(totalItems, 3, 0)
        ' Remove-all is offered only when there are articles and the order is still saveable.
        tlquitartodo.Enabled = False
        If totalItems > 0 And tlsave.Enabled = True Then
            tlquitartodo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the code may be added. An empty code is always accepted, and False comes
    ''' back when any row already has this code in column 1 with the same type in column 8.
    ''' </summary>
    Public Function comprobarCodigO(ecod As String, etipol As Short) As Boolean
        Dim non As Boolean = False
        If ecod = "" Then
            Return True
        End If
        Dim a As Integer
        For a = 0 To db1.Rows.Count - 1
            If db1.Item(1, a).Value = ecod And Val(db1.Item(8, a).Value) = etipol Then non = True
        Next
        If non = True Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Sets the column 12 flag to 0 on every row, so the next SumaOrden paints none of them green.
    ''' </summary>
    Friend Sub RedefinirItems()
        Dim i As Short
        For i = 0 To db1.Rows.Count - 1
            db1.Item(12, i).Value = 0
        Next
    End Sub
    ''' <summary>
    ''' Does nothing unless Button2 is enabled and the existence box is checked. Products open the
    ''' search window and services open the service list, each as an MDI child of Main with
    ''' lblllamada set to "OrdenC".
    ''' </summary>
    Private Sub BuscarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarToolStripMenuItem.Click
        If Button2.Enabled = False Then Exit Sub
        If chkexiste.CheckState = CheckState.Unchecked Then Exit Sub
        If Cmbtipoproducto.Text = "Productos" Then
            Busqueda.Tag = "28"
            Busqueda.lblllamada.Text = "OrdenC"
            Busqueda.TlAdd.Enabled = True
            Busqueda.MdiParent = Main
            Busqueda.TextBox1.Focus()
            Busqueda.Show()
        Else
            ListadoServicios.lblllamada.Text = "OrdenC"
            ListadoServicios.Text = "Lista de Servicios"
            ListadoServicios.btnadd.Enabled = True
            ListadoServicios.MdiParent = Main
            ListadoServicios.Show()
        End If
    End Sub
    ''' <summary>
    ''' With unit DevUniMedidaStr(0), only digits, Backspace and Enter pass. Other units also allow
    ''' a decimal separator after Cambiadecimales converts it. Setting KeyChar to Chr(0) discards
    ''' the key, and Enter then calls Yesadd.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcant.KeyPress
        If CmbUni.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9"
                Case ControlChars.Back
                Case vbCr
                Case Else
                    e.KeyChar = Chr(0)
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
            Select Case e.KeyChar
                Case "0" To "9"
                Case ControlChars.Back
                Case vbCr
                Case ","
                Case "."
                Case Else
                    e.KeyChar = Chr(0)
            End Select
        End If
        If e.KeyChar = vbCr Then Yesadd()
    End Sub
    ''' <summary>
    ''' Enter moves from the concept to the unit list, part of the chain unit → tax → cost →
    ''' quantity.
    ''' </summary>
    Private Sub Txtconcepto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtconcepto.KeyPress
        If e.KeyChar = vbCr Then CmbUni.Focus()
    End Sub

    ''' <summary>
    ''' Every key except Enter is swallowed, so the tax can only be chosen from the list; Enter
    ''' moves to the cost.
    ''' </summary>
    Private Sub pxiva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles pxiva.KeyPress
        Select Case e.KeyChar
            Case vbCr
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = vbCr Then txtcosto.Focus()
    End Sub

    ''' <summary>
    ''' Same numeric filter as decimal quantities; Enter passes focus to the quantity box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcosto.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9"
            Case ControlChars.Back
            Case vbCr
            Case ","
            Case "."
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = vbCr Then
            txtcant.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Blanks the entry line only, leaving grid rows and totals untouched.
    ''' </summary>
    Private Sub clear1()
        txtconcepto.Text = ""
        txtcant.Text = ""
        txtcosto.Text = ""
        pxiva.Text = ""
        txtcant.Focus()
    End Sub
    ''' <summary>
    ''' A new order that has rows but no number yet is offered for saving first. A reply of 6 (Yes)
    ''' saves it only with a non-zero provider id and a provider name. A failed save aborts, keeping
    ''' the current order.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles tlnew.Click
        If EsMuyNuevo = 1 And db1.RowCount > 0 And Val(lblordennro.Text) = 0 Then
            Dim a As Short = MsgBox("¿Desea guardar los cambios en la Orden Actual?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Orden en proceso")
            If a = 6 Then
                If Val(txtidprov.Text) = 0 Then
                    MsgBox("No puede almacenar una Orden sin definir un proveedor existente", MsgBoxStyle.Exclamation, "El proveedor no existe")
                    txtprov.Focus()
                    Exit Sub
                End If
                If txtprov.Text = "" Then
                    MsgBox("No puede almacenar una Orden sin datos del proveedor", MsgBoxStyle.Exclamation, "Datos incompletos")
                    txtrifprov.Focus()
                    Exit Sub
                End If
                ' Non-numeric retention boxes are set to 0 before saving.
                If IsNumeric(txtivaret.Text) = False Then txtivaret.Text = 0
                If IsNumeric(txtislr.Text) = False Then txtislr.Text = 0
                If GuardaOrdenCompraAqui() = True Then
                    MsgBox("¡Orden Guardada Satisfactoriamente!", MsgBoxStyle.Information, "Orden en Proceso almacenada")
                Else
                    Exit Sub
                End If
            End If
        End If
        ' Puts the form into new-order mode, unlocks editing with the concept kept read-only, then
        ' clears and recomputes so every total shows zero.
        EsMuyNuevo = 1
        lblordennro.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        Txtordensita.Text = 0
        Me.Text = "Nueva Orden de Compra en Proceso"
        Call lockFunciones(False)
        Call Lockpanel(False)
        txtconcepto.ReadOnly = True
        chkexiste.CheckState = CheckState.Checked
        tlsave.Enabled = True
        tlcancel.Enabled = True
        tledit.Enabled = False
        tlnew.Enabled = False
        Call LimpiarTodo()
        Call SumaOrden()
        txtrifprov.Focus()
    End Sub
    ''' <summary>
    ''' Sends header fields and CDbl-parsed total labels to PDFOrdenCompra and returns its result; a
    ''' label that does not parse as a number raises an error here.
    ''' </summary>
    Private Function MyPagina_PDF(donde As String) As Boolean
        Dim pdf As New dPdf
        If pdf.PDFOrdenCompra(donde, lblordennro.Text, db1, CDbl(LBLSUBtotal.Text), CDbl(lbltotalventa.Text), 0, 0, 0, 0, False, txtprov.Text.ToUpper, txtrifprov.Text, txtdir.Text, txttelef.Text, txtmail.Text, lbldate.Text, lbldate.Text, "", cmbmedio.Text, txtref.Text, txtdetails.Text, CDbl(lbltotalventa.Text), lbltotalarticulos.Text, 0, CDbl(lblb1.Text), CDbl(lblb2.Text), CDbl(lblb3.Text), CDbl(lblb4.Text), CDbl(lblex.Text), CDbl(lbli1.Text), CDbl(lbli2.Text), CDbl(lbli3.Text), lblmonelo.Text, CDbl(lblivaretbs.Text), CDbl(lblislrbs.Text)) = True Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
