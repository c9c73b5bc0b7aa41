' Builds the header side of a purchase order form and its printable HTML view. Pressing Enter in
' the supplier tax ID field runs a database lookup that fills the supplier fields, further Enter
' handlers walk focus through the header and payment inputs, and focus handlers highlight the
' active input. The item grid db1 gets fixed column positions from PrepararColumnas, and Yesadd,
' AlgodeChange and MyPagina_webPr all read or write cells by those indexes, so the column order is
' shared state. A currency change converts every cost through AlgodeChange, using cmbtipomenda.Tag
' as the currency the grid is currently expressed in. MyPagina_webPr writes the order through an
' HTM_print object in the order StarHTM, PrintHTM calls, then EndtHTM.
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports zxing
Imports System.Web

Partial Public Class OrdenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when Ruta_WEB is empty or StarHTM fails; otherwise it emits the company block,
    ''' title, item table, count lines, totals table and payment details, and returns EndtHTM's
    ''' result.
    ''' </summary>
    Private Function MyPagina_webPr(Ruta_WEB As String) As Boolean
        Dim Webinicial As Boolean = False
        ' Exit Function without assigning a value makes a Boolean function return False.
        If Ruta_WEB = "" Then Exit Function
        Dim MyXp As New HTM_print
        Dim MyRuta As String = Ruta_WEB
        Webinicial = MyXp.StarHTM(MyRuta)
        If Webinicial = False Then Exit Function
        Dim cadena As New StringBuilder
        ' The same builder is emptied and reused for each of the three HTML blocks (here, and
        ' again before the item table and the totals table).
        cadena.Length = 0
        cadena.Append("<p><strong>" & NombreEmpresa.ToString & "</strong><br />")
        cadena.Append(IDpais.ToString & ": <strong>" & RifEmpresa.ToString & "</strong><br />")
        cadena.Append("Dirección: <strong>" & DirEmpresa.ToString & "</strong><br />")
        cadena.Append("Teléfono: <strong>" & TelEmpresa.ToString & "</strong></p>")
        MyXp.PrintHTM(cadena.ToString, "", 0, False, "")
        MyXp.PrintHTM("Orden de Compra " & lblordennro.Text, "span", 1, True, "<br />")
        MyXp.PrintHTM("Fecha de Orden " & lbldate.Text, "span", 2, False, "<br />")
        cadena.Length = 0
        cadena.Append("<table width=100% border='1'>")
        cadena.Append("<tr><th bgcolor='#FCCBC6'  scope='col'>#</th><th bgcolor='#FCCBC6' align='right' scope='col'>Cantidad</th><th bgcolor='#FCCBC6'  scope='col'>Código</th><th bgcolor='#FCCBC6'  scope='col'>Descripción</th><th bgcolor='#FCCBC6'  scope='col'>Presentación</th><th bgcolor='#FCCBC6' align='right' scope='col'>Costo " & lblmonelo.Text & "</th><th bgcolor='#FCCBC6' align='right' scope='col'>Sub Total " & lblmonelo.Text & "</th><th bgcolor='#FCCBC6' align='right' scope='col'>" & IVApais.ToString & "</th><th bgcolor='#FCCBC6'scope='col'>Tipo</th></tr>")

        Dim myor As Integer = 0
        ' Cells are read by position: 0 quantity, 1 code, 2 description, 4 presentation, 5 cost, 6
        ' subtotal, 10 tax value and 7 unit. Column 3 is not printed; its header slot shows the
        ' numeric tax value from column 10 instead.
        For myor = 0 To db1.Rows.Count - 1
            cadena.Append("<tr>")
            ' The printed row number is one-based, so grid row 0 prints as 1.
            cadena.Append("<td>" & (myor + 1) & "</td>" & "<td align='right'>" & db1(0, myor).Value & "</td>") 'Cantidad
            cadena.Append("<td>" & db1(1, myor).Value & "</td>") 'Código Cto
            cadena.Append("<td>" & db1(2, myor).Value & "</td>") 'decrpcion
            cadena.Append("<td>" & db1(4, myor).Value & "</td>") 'Presentación
            cadena.Append("<td align='right'>" & db1(5, myor).Value & "</td>") 'Precio
            cadena.Append("<td align='right'>" & db1(6, myor).Value & "</td>") 'Precio total
            cadena.Append("<td align='right'>" & db1(10, myor).Value & "</td>") 'impuesto
            ' The unit cell is always followed by Mone, whatever currency is selected in
            ' cmbtipomenda.
            cadena.Append("<td>" & db1(7, myor).Value & " " & Mone.ToString & "</td>") 'tipo
            cadena.Append("</tr>")
        Next

        ' The footer row has nine cells to line up with the nine header columns; the label sits in
        ' the fourth cell and LBLSUBtotal in the seventh, under the Sub Total column.
        cadena.Append("<tr><td>&nbsp;</td><td>&nbsp;</td><td>&nbsp;</td><td align='right'><strong>Sub Total " & lblmonelo.Text & "</strong></td><td>&nbsp;</td><td>&nbsp;</td><td align='right'><strong>" & LBLSUBtotal.Text & "</strong></td><td>&nbsp;</td><td>&nbsp;</td></tr>")
        cadena.Append("</table>")
        MyXp.PrintHTM(cadena.ToString, "", 0, False, "<br />")
        ' The first line reports the grid's row count (lines of the order); the second reports
        ' lbltotalarticulos, the summed quantities.
        MyXp.PrintHTM(db1.RowCount & " Items en Orden de Compra!", "span", 2, True, "<br />")
        MyXp.PrintHTM(lbltotalarticulos.Text & " Cantidades totales en Orden de Compra!", "span", 2, True, "<br />")
        cadena.Length = 0
        ' Each totals row pairs a caption label from the form with its value label, so the
        ' captions shown follow whatever text those labels hold.
        cadena.Append("<table table width=100% border='1'>")
        cadena.Append("<tr><td align='right'>Moneda</td><td align='right'>" & lblmonelo.Text & "</td></tr>")
        cadena.Append("<tr><td align='right'>" & Label1.Text & "</td><td align='right'>" & LBLSUBtotal.Text & "</td></tr>")
        cadena.Append("<tr><td align='right'>" & Label18.Text & "</td><td align='right'>" & lblivaretbs.Text & "</td></tr>")
        cadena.Append("<tr><td align='right'>" & Label26.Text & "</td><td align='right'>" & lblislrbs.Text & "</td></tr>")
        cadena.Append("<tr><td align='right'>" & Label8.Text & " " & lbliva.Text & "</td><td align='right'>" & lblimpuestos.Text & "</td></tr>")
        cadena.Append("<tr><td bgcolor='#FCCBC6' align='right'><strong>" & Label5.Text & "</strong></td><td bgcolor='#FCCBC6' align='right'><strong>" & lbltotalventa.Text & "</strong></td></tr>")
        cadena.Append("</table>")
        MyXp.PrintHTM(cadena.ToString, "", 0, False, "")
        MyXp.PrintHTM("Forma de Pago ", "span", 2, True, "<br />")
        MyXp.PrintHTM(cmbmedio.Text & " Referencia: " & txtref.Text & ", Detalles: " & txtdetails.Text, "span", 3, True, "<br />")

        ' The method's result depends only on whether EndtHTM succeeds; the earlier PrintHTM calls
        ' are not checked.
        If MyXp.EndtHTM = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False for an empty search, a failed connection or a query error, and True only when
    ''' at least one supplier matches. Only the first matching row fills the fields, so duplicate
    ''' normalized tax IDs resolve to whichever row the query returns first. The connection opened
    ''' by ConectaLe is closed on both the success and the exception path.
    ''' </summary>
    Friend Function LocalProveedores(ByVal bfind As String) As Boolean
        If bfind = "" Then Exit Function
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            LocalProveedores = False
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN

        ' Hyphens are removed from both the stored tax ID and bfind before they are compared.
        ' For example, a stored "A-12-3" matches both "A123" and "A-12-3".
        MyCommand.CommandText = "select sproid, snombre, srif, stelefono, sdireccion, scorreo from proveedores where replace(srif,'-','') = @bfind;"
        ' MyCommand is not local to this method, so parameters left by earlier uses are cleared
        ' before @bfind is added.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", Replace(bfind, "-", ""))

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim resultsA As Boolean = False
            If MyData.Rows.Count > 0 Then
                txtprov.Text = MyData.Rows(0).Item("snombre").ToString
                txtrifprov.Text = MyData.Rows(0).Item("srif").ToString
                txttelef.Text = MyData.Rows(0).Item("stelefono").ToString
                ' Val reads the leading number of sproid, so a non-numeric value becomes 0, and
                ' the result is stored back as text.
                txtidprov.Text = Val(MyData.Rows(0).Item("sproid").ToString)
                txtdir.Text = MyData.Rows(0).Item("sdireccion").ToString
                txtmail.Text = MyData.Rows(0).Item("scorreo").ToString
                resultsA = True
            End If
            ' The connection is closed before returning whether or not a row was found.
            CN_Close(CoN)
            Return resultsA
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' On Enter a successful lookup moves on to the currency combo; a miss shows a message naming
    ''' the country ID label and keeps focus on the tax ID so it can be corrected.
    ''' </summary>
    Private Sub Txtrifprov_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtrifprov.KeyPress
        If e.KeyChar = Chr(13) Then ' Si presionó Enter
            If txtrifprov.Text = "" Then Exit Sub
            If LocalProveedores(txtrifprov.Text) = True Then
                cmbtipomenda.Focus()
            Else
                MsgBox("¡No existe el proveedor solicitado con el " & IDpais.ToString & " " & txtrifprov.Text, MsgBoxStyle.Exclamation, "Proveedor no encontrado")
                txtrifprov.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The supplier Enter chain moves focus txtprov, txtdir, txtmail, txttelef, then to the
    ''' currency combo or the product type combo.
    ''' </summary>
    Private Sub Txtprov_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtprov.KeyPress
        If e.KeyChar = Chr(13) Then
            txtdir.Focus()
        End If
    End Sub
    Private Sub Txtdir_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdir.KeyPress
        If e.KeyChar = Chr(13) Then
            txtmail.Focus()
        End If
    End Sub
    Private Sub Txtmail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmail.KeyPress
        If e.KeyChar = Chr(13) Then
            txttelef.Focus()
        End If
    End Sub
    Private Sub Txttelef_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txttelef.KeyPress
        If e.KeyChar = Chr(13) Then
            ' When the currency combo is disabled, focus skips straight to the product type combo.
            If cmbtipomenda.Enabled = True Then
                cmbtipomenda.Focus()
            Else
                Cmbtipoproducto.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each GotFocus/LostFocus pair in this block paints its control LightGreen while it is active
    ''' and restores SystemColors.Window when focus leaves.
    ''' </summary>
    Private Sub cmbmedio_GotFocus(sender As Object, e As System.EventArgs) Handles cmbmedio.GotFocus
        cmbmedio.BackColor = Color.LightGreen
    End Sub
    Private Sub cmbmedio_LostFocus(sender As Object, e As System.EventArgs) Handles cmbmedio.LostFocus
        cmbmedio.BackColor = SystemColors.Window
    End Sub
    Private Sub Txtref_GotFocus(sender As Object, e As System.EventArgs) Handles txtref.GotFocus
        txtref.BackColor = Color.LightGreen
    End Sub
    Private Sub Txtref_LostFocus(sender As Object, e As System.EventArgs) Handles txtref.LostFocus
        txtref.BackColor = SystemColors.Window
    End Sub
    Private Sub Txtdetails_GotFocus(sender As Object, e As System.EventArgs) Handles txtdetails.GotFocus
        txtdetails.BackColor = Color.LightGreen
    End Sub
    Private Sub Txtdetails_LostFocus(sender As Object, e As System.EventArgs) Handles txtdetails.LostFocus
        txtdetails.BackColor = SystemColors.Window
    End Sub
    Private Sub Txtconcepto_GotFocus(sender As Object, e As System.EventArgs) Handles txtconcepto.GotFocus
        txtconcepto.BackColor = Color.LightGreen
    End Sub
    Private Sub Txtconcepto_LostFocus(sender As Object, e As System.EventArgs) Handles txtconcepto.LostFocus
        txtconcepto.BackColor = SystemColors.Window
    End Sub
    Private Sub pxiva_GotFocus(sender As Object, e As System.EventArgs) Handles pxiva.GotFocus
        pxiva.BackColor = Color.LightGreen
    End Sub
    Private Sub pxiva_LostFocus(sender As Object, e As System.EventArgs) Handles pxiva.LostFocus
        pxiva.BackColor = SystemColors.Window
    End Sub
    Private Sub Txtprecio_GotFocus(sender As Object, e As System.EventArgs) Handles txtcosto.GotFocus
        txtcosto.BackColor = Color.LightGreen
    End Sub
    Private Sub Txtprecio_LostFocus(sender As Object, e As System.EventArgs) Handles txtcosto.LostFocus
        txtcosto.BackColor = SystemColors.Window
    End Sub
    ''' <summary>
    ''' Selecting the whole quantity on entry lets the next keystroke replace the previous value
    ''' instead of appending to it.
    ''' </summary>
    Private Sub Txtcant_GotFocus(sender As Object, e As System.EventArgs) Handles txtcant.GotFocus
        If txtcant.Text <> "" Then
            txtcant.SelectionStart = 0
            txtcant.SelectionLength = Len(txtcant.Text)
        End If
        txtcant.BackColor = Color.LightGreen
    End Sub
    Private Sub Txtcant_LostFocus(sender As Object, e As System.EventArgs) Handles txtcant.LostFocus
        txtcant.BackColor = SystemColors.Window
    End Sub
    ''' <summary>
    ''' The payment Enter chain runs cmbmedio, txtref, txtdetails and back to the currency combo.
    ''' </summary>
    Private Sub cmbmedio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbmedio.KeyPress
        If e.KeyChar = Chr(13) Then
            txtref.Focus()
        End If
    End Sub
    Private Sub Txtref_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtref.KeyPress
        If e.KeyChar = Chr(13) Then
            txtdetails.Focus()
        End If
    End Sub
    Private Sub Txtdetails_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdetails.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbtipomenda.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A period or comma is first passed through Cambiadecimales, whose numeric result becomes the
    ''' new character. Any key other than digits, backspace (8), Enter (13), comma or period is
    ''' replaced by Chr(0) before the text box receives it. Enter then moves on to txtislr.
    ''' </summary>
    Private Sub Txtivaret_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtivaret.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", Chr(8), Chr(13), ",", "."
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then
            txtislr.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same key filter as txtivaret; Enter hands focus to the toolbar, which ends the header entry
    ''' chain.
    ''' </summary>
    Private Sub Txtislr_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtislr.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0" To "9", Chr(8), Chr(13), ",", "."
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then ToolStrip1.Focus()
    End Sub
    ''' <summary>
    ''' Any product type other than "Productos" gets the service caption; focus then goes to the
    ''' search box for the next item.
    ''' </summary>
    Private Sub shiwchopcion()
        If Cmbtipoproducto.Text = "Productos" Then
            chkexiste.Text = "Producto Existente"
        Else
            chkexiste.Text = "Servicio Existente"
        End If
        txtsearch.Focus()
    End Sub

    ''' <summary>
    ''' Focus starts on the supplier tax ID once the form is first shown.
    ''' </summary>
    Private Sub orden_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        txtrifprov.Focus()
    End Sub
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Reuses the menu item's close handler instead of repeating it.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton8.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmbtipomenda_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        If e.KeyChar = Chr(13) Then Cmbtipoproducto.Focus()
    End Sub

    ''' <summary>
    ''' The Focused check limits conversion to selections the user makes in the combo; changes made
    ''' while the combo is not focused leave the grid values untouched.
    ''' </summary>
    Private Sub cmbtipomenda_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbtipomenda.SelectedIndexChanged
        If cmbtipomenda.Focused = False Then Exit Sub
        DeterminaElCambio()
    End Sub
    ''' <summary>
    ''' Tag is updated only after AlgodeChange, because AlgodeChange treats Tag as the source
    ''' currency; setting it first would make the check at the start of the conversion exit without
    ''' converting anything.
    ''' </summary>
    Private Sub DeterminaElCambio()
        lblmonelo.Text = cmbtipomenda.Text
        Label2.Text = cmbtipomenda.Text
        AlgodeChange()
        cmbtipomenda.Tag = cmbtipomenda.Text
    End Sub
    ''' <summary>
    ''' Headers always follow the selected currency, but values are converted only when Tag (old
    ''' currency) differs from Text (new currency). From the base currency Mone, each value goes
    ''' through PriceInDifMoneyDownS with the target's rate. From another currency it first goes
    ''' through PriceInDifMoneyUPS with the source's rate, then DownS if the target is Monex1 or
    ''' Monex2. When the target is Mone, only the UPS step applies. Totals are recomputed at the
    ''' end.
    ''' </summary>
    Private Sub AlgodeChange()
        db1.Columns(5).HeaderText = "Costo " & cmbtipomenda.Text
        db1.Columns(6).HeaderText = "Sub Total " & cmbtipomenda.Text
        If cmbtipomenda.Tag = cmbtipomenda.Text Then Exit Sub
        Dim IntP As Integer
        Dim mypr As Double = 0
        Dim myt As Double = 0
        For IntP = 0 To db1.RowCount - 1
            If IsNumeric(db1(5, IntP).Value) Then mypr = db1(5, IntP).Value
            If IsNumeric(db1(6, IntP).Value) Then myt = db1(6, IntP).Value
            ' IDDivie encodes the source currency as 1 for Monex1, 2 for Monex2 and 0 otherwise;
            ' it is passed to DevMonedaSTR to get the currency whose rate is used in the UPS step.
            Dim IDDivie As Integer = 0
            If cmbtipomenda.Tag = Monex1.ToString Then
                IDDivie = 1
            ElseIf cmbtipomenda.Tag = Monex2.ToString Then
                IDDivie = 2
            Else
                IDDivie = 0
            End If
            If cmbtipomenda.Tag = Mone.ToString Then
                If cmbtipomenda.Text = Monex1.ToString Then
                    mypr = PriceInDifMoneyDownS(mypr, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    myt = PriceInDifMoneyDownS(myt, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                ElseIf cmbtipomenda.Text = Monex2.ToString Then
                    mypr = PriceInDifMoneyDownS(mypr, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                    myt = PriceInDifMoneyDownS(myt, DevMonedaValorcambioInternaDBL(Monex2.ToString))

                End If
            Else
                mypr = PriceInDifMoneyUPS(mypr, DevMonedaValorcambioInternaDBL(DevMonedaSTR(IDDivie)))
                myt = PriceInDifMoneyUPS(myt, DevMonedaValorcambioInternaDBL(DevMonedaSTR(IDDivie)))
                If cmbtipomenda.Text = Monex1.ToString Then
                    mypr = PriceInDifMoneyDownS(mypr, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    myt = PriceInDifMoneyDownS(myt, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                ElseIf cmbtipomenda.Text = Monex2.ToString Then
                    mypr = PriceInDifMoneyDownS(mypr, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                    myt = PriceInDifMoneyDownS(myt, DevMonedaValorcambioInternaDBL(Monex2.ToString))

                End If
            End If
            ' Converted values are written back formatted to decTot decimals, so later reads of
            ' these cells go through IsNumeric on formatted text.
            db1(5, IntP).Value = My_Formati(mypr, decTot, 1)
            db1(6, IntP).Value = My_Formati(myt, decTot, 1)
        Next
        SumaOrden()
    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        BuscarToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' Builds the 14 grid columns; the first argument of each Add becomes the column name, so later
    ''' code must use indexes 0 to 13 in this order. Column 8 holds the product/service flag and 9
    ''' the units-per-package factor. Columns 8, 9, 11, 12 and 13 are hidden, while 10 (tax value)
    ''' stays visible. Rows are cleared and SumaOrden runs so totals match the empty grid.
    ''' </summary>
    Private Sub PrepararColumnas()
        db1.Columns.Clear()
        db1.Columns.Add(0, "Cantidad")
        db1.Columns.Add(1, "Código")
        db1.Columns.Add(2, "Descripción")
        db1.Columns.Add(3, IVApais.ToString)
        db1.Columns.Add(4, "Presentación")
        db1.Columns.Add(5, "Costo " & Mone.ToString)
        db1.Columns.Add(6, "Sub Total " & Mone.ToString)
        db1.Columns.Add(7, "Tipo")
        db1.Columns.Add(8, "CCE")
        db1.Columns.Add(9, "Qty")
        db1.Columns.Add(10, "VTax")
        db1.Columns.Add(11, "Empty")
        db1.Columns.Add(12, "PR")
        db1.Columns.Add(13, "check")
        db1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(8).Width = 80
        db1.Columns(2).Width = 200
        ' Column 2's width is set twice to the same value.
        db1.Columns(2).Width = 200
        db1.Columns(8).Visible = False
        db1.Columns(9).Visible = False
        db1.Columns(11).Visible = False
        db1.Columns(12).Visible = False
        db1.Columns(13).Visible = False

        db1.Rows.Clear()
        SumaOrden()
    End Sub

    ''' <summary>
    ''' Same focus guard as the currency combo: only a user selection updates the checkbox caption
    ''' and moves focus to the search box.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Cmbtipoproducto.SelectedIndexChanged
        If Cmbtipoproducto.Focused = False Then Exit Sub
        shiwchopcion()
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order (description, numeric quantity, numeric cost, nonzero cost,
    ''' nonzero quantity). The first failure focuses the offending field and returns False. A code
    ''' already present for the same product/service flag is also rejected before any row is added.
    ''' </summary>
    Private Function Yesadd() As Boolean

        If txtconcepto.Text = "" Then
            txtconcepto.Focus()
            Exit Function
        ElseIf IsNumeric(txtcant.Text) = False Then
            txtcant.Focus()
            Exit Function
        ElseIf IsNumeric(txtcosto.Text) = False Then
            txtcosto.Focus()
            Exit Function
        ElseIf CDbl(txtcosto.Text) = 0 Then
            MsgBox("¿Olvidaste definir el Costo en " & cmbtipomenda.Text & "?", MsgBoxStyle.Exclamation, "Costo no establecido")
            txtcosto.Focus()
            Exit Function
        ElseIf CDbl(txtcant.Text) = 0 Then
            MsgBox("¿Olvidaste definir la cantidad en " & CmbUni.Text & "?", MsgBoxStyle.Exclamation, "Cantidad Inválida")
            txtcant.Focus()
            Exit Function
        End If
        ' The flag is 0 for products and 1 for "Servicios"; it is stored in hidden column 8 and
        ' also passed to the duplicate check.
        Dim Prdonotserv As Short = 0
        If Cmbtipoproducto.Text = "Servicios" Then Prdonotserv = 1

        If comprobarCodigO(lblsearch.Text, Prdonotserv) = False Then MsgBox("¡Ya existe este " & Cmbtipoproducto.Text & " (" & lblsearch.Text & ") en la Orden de Compras!", MsgBoxStyle.Exclamation, "Producto Repetido") : Exit Function
        Dim ivaxd As Double = DevTaxNowValorDbl(pxiva.Text)
        ' Subtotal is quantity times unit cost; for example a quantity of 3 at a cost of 12.5
        ' gives 37.5, which is formatted to decTot decimals when stored.
        Dim subtotal As Double = CDbl(txtcant.Text) * CDbl(txtcosto.Text)
        Dim qty As Double = 1
        ' When the chosen unit differs from the packaging, qty takes the per-package count from
        ' lblqtyempaque (for example 12 units per box gives 12). A zero count is replaced by 1 so
        ' the factor is never zero.
        If CmbUni.Text <> Cmbempaque.Text Then qty = CDbl(lblqtyempaque.Text)
        If qty = 0 Then qty = 1
        ' Values are positional and must match PrepararColumnas: the tax label goes in column 3,
        ' its numeric value in 10, the flag in 8, qty in 9, and columns 11 to 13 get "", "0", "0".
        db1.Rows.Add(txtcant.Text, lblsearch.Text, txtconcepto.Text, pxiva.Text, Cmbempaque.Text, My_Formati(CDbl(txtcosto.Text), decTot, 1), My_Formati(subtotal, decTot, 1), CmbUni.Text, Prdonotserv, qty, ivaxd, "", "0", "0")

        ' After a successful add, totals are recomputed, the entry fields are reset and focus
        ' returns to the search box for the next item.
        SumaOrden()
        clear1()
        txtsearch.Clear()
        txtsearch.Focus()
        Return True
    End Function
    ''' <summary>
    ''' On Enter, single quotes are stripped from the search text first. With "existing" checked,
    ''' the product or service lookup runs and a hit moves focus to the cost field, while a miss
    ''' leaves focus in the search box. Unchecked, the item fields are cleared for manual entry and
    ''' focus goes to the description.
    ''' </summary>
    Private Sub Txtsearch_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtsearch.KeyPress
        If e.KeyChar = Chr(13) Then ' Si presionó Enter
            txtsearch.Text = Replace(txtsearch.Text, "'", "")
            If Cmbtipoproducto.Text = "Productos" Then
                If chkexiste.CheckState = CheckState.Checked Then
                    If BuscarPorProductosOC(txtsearch.Text) = True Then
                        txtcosto.Focus()
                    End If
                Else
                    LimpiarCamposProd()
                    txtconcepto.Focus()
                End If
            Else
                If chkexiste.CheckState = CheckState.Checked Then
                    If BuscarPorServiciosOC(txtsearch.Text) = True Then
                        txtcosto.Focus()
                    End If
                Else
                    LimpiarCamposProd()
                    txtconcepto.Focus()
                End If
            End If


        End If
    End Sub

End Class
