' Builds and manages a service order or request on this form: who it is for, its line items, and
' its PDF or HTML output. On load it fills the currency and subject combos, prepares the
' four-column grid and shows the order whose number is read from LoadSecuencial_Numbers. The
' subject is filled either by pressing Enter in txtrifprov, which goes to LocalCliente or
' LocalProveedores depending on cmbsujeto, or by the dialogs Button10 opens. Lines are added to
' db1 and totalled by SumaOrden. The tlnew and tlcancel buttons switch between an editable state
' and a locked one through lockFunciones, lockpanel and EsMuyNuevo. MyPagina_PDF and
' MyPagina_webPr turn the same fields and grid into documents.
Imports Clinicas.ModMain
Partial Public Class OrderServices
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the client list when cmbsujeto is "Cliente" and the provider form otherwise.
    ''' FormIsOpenYet returning 0 means the form is not open yet; any other value only shows a
    ''' warning. Each branch sets its values on the target form before ShowDialog, so they are in
    ''' place while the modal form runs.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If cmbsujeto.Text = "Cliente" Then
            If FormIsOpenYet("listaClientes") = 0 Then
                ListaClientes.chkopcion.Text = "Agregar Resultados a Ordenes de Servicio"
                ListaClientes.ShowDialog()
                Exit Sub
            End If
            MsgBox("¡Ya esta abierto el módulo de Clientes!", vbExclamation, "Clientes")
            Exit Sub
        End If

        If FormIsOpenYet("proveedor") = 0 Then
            proveedor.lblaccion.Text = 9
            proveedor.ShowDialog()
            Exit Sub
        End If
        MsgBox("¡Ya esta abierto el módulo de proveedores!", vbExclamation, "Proveedores")

    End Sub
    ''' <summary>
    ''' Empties the subject fields. txtidprov ends as an empty string, so Val(txtidprov.Text) gives
    ''' 0, and txtrifprov_KeyPress reads that as "no stored subject found".
    ''' </summary>
    Private Sub LimpiarCliente()
        txtidprov.Text = 0
        txtprov.Text = ""
        txtrifprov.Text = ""
        txttelef.Text = ""
        txtidprov.Text = ""
        txtdir.Text = ""
        txtmail.Text = ""
        txtpersoncont.Text = ""
        txtreferencia1.Text = ""
    End Sub
    ''' <summary>
    ''' Resets the whole order: grid rows, subject fields, ClearOrden, then the line-entry boxes.
    ''' Clear1 runs last, so focus ends on txtconcepto.
    ''' </summary>
    Private Sub LimpiarTodo()
        db1.Rows.Clear()
        LimpiarCliente()
        ClearOrden()
        Clear1()
    End Sub
    ''' <summary>
    ''' The currency combo always holds Mone. Monex1 and Monex2 are added only when their text is
    ''' not empty, and the starting value is also kept in Tag. The grid columns are built before
    ''' LimpiarTodo and before any order is shown.
    ''' </summary>
    Private Sub OrderServices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label19.Text = IDpais.ToString
        Label2.Text = Mone.ToString
        Label5.Text = "Total"
        lblordennro.Text = 0
        Txtordensita.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        Text = "Ordenes y Solicitudes de Servicio"
        ReCargarTasasdeCambio()
        Call CONF_LOCAL_OPEN()

        cmbtipomenda.Items.Clear()
        cmbtipomenda.Items.Add(Mone.ToString)
        If Monex1.ToString <> "" Then
            cmbtipomenda.Items.Add(Monex1.ToString)
        End If
        If Monex2.ToString <> "" Then
            cmbtipomenda.Items.Add(Monex2.ToString)
        End If
        cmbtipomenda.Text = Mone.ToString
        cmbtipomenda.Tag = Mone.ToString
        PrepararColumnas()
        Me.Location = New Point(4, 6)
        lbldate.Text = Main.LblFecaja.Text
        cmbsujeto.Items.Clear()
        cmbsujeto.Items.Add("Cliente")
        cmbsujeto.Items.Add("Proveedor")
        cmbsujeto.Text = "Cliente"
        Call AbrirPlantillaX()
        LimpiarTodo()
        ' Val turns the stored text into a number and yields 0 if it is not numeric. That number
        ' is kept in imaxlejos and passed to MostrarOrdensitas.
        imaxlejos = Val(LoadSecuencial_Numbers("ñ"))
        Call MostrarOrdensitas(imaxlejos)
    End Sub

    ''' <summary>
    ''' With truep = True the subject, extra and line text boxes become read-only, and truep is
    ''' inverted to disable the combos and the Button10, btnlocal and btnadd buttons.
    ''' lockFunciones(False) does the reverse: the text boxes become editable and those controls
    ''' become enabled.
    ''' </summary>
    Public Sub lockFunciones(truep As Boolean)
        txtrifprov.ReadOnly = truep
        txtprov.ReadOnly = truep
        txtdir.ReadOnly = truep
        txtmail.ReadOnly = truep
        txttelef.ReadOnly = truep
        txtpersoncont.ReadOnly = truep
        txtreferencia1.ReadOnly = truep
        txte1.ReadOnly = truep
        txte2.ReadOnly = truep
        txte3.ReadOnly = truep
        txte4.ReadOnly = truep
        txte5.ReadOnly = truep
        txte6.ReadOnly = truep
        txte7.ReadOnly = truep
        txte8.ReadOnly = truep
        txtconcepto.ReadOnly = truep
        txtcosto.ReadOnly = truep
        If truep = False Then
            truep = True
        Else
            truep = False
        End If
        cmbsujeto.Enabled = truep
        cmbtipoorden.Enabled = truep
        cmbtipomenda.Enabled = truep
        Button10.Enabled = truep
        btnlocal.Enabled = truep
        btnadd.Enabled = truep
        If truep = True And db1.Rows.Count = 0 Then
            cmbtipomenda.Enabled = truep
        End If
    End Sub

    ''' <summary>
    ''' Shared by the grid's Click and KeyUp handlers. It remembers the current row index in slrow.
    ''' The empty-grid guard runs first because there is no current row to read when db1 has no
    ''' rows. tldevol1 is only enabled while tlsave is enabled.
    ''' </summary>
    Private Sub hacer()
        If db1.Rows.Count = 0 Then Exit Sub
        slrow = db1.CurrentRow.Index
        If tlsave.Enabled = True Then
            tldevol1.Enabled = True
        End If
    End Sub

    Private Sub db1_Click(sender As Object, e As EventArgs) Handles db1.Click
        hacer()
    End Sub

    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles db1.KeyUp
        hacer()
    End Sub
    ''' <summary>
    ''' Adds up column 2 ("Costo Estimado") of every row, counting a cell that IsNumeric rejects as
    ''' 0. For example, cells of 10, 5.5 and a blank give 15.5. That total is formatted with decTot
    ''' decimals into lblfulltotal.
    ''' </summary>
    Friend Sub SumaOrden()
        Dim canti As Double
        Dim total As Double
        Dim inti As Short
        Dim Linea As Double
        total = 0
        For inti = 0 To db1.Rows.Count - 1
            canti = 0
            Linea = 0
            If IsNumeric(db1(2, inti).Value) = True Then
                Linea = CDbl(db1(2, inti).Value)
            End If
            total = total + Linea
        Next
        lblfulltotal.Text = My_Formati(total, decTot, 1)
    End Sub
    Private Sub Txtconcepto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtconcepto.KeyPress
        If e.KeyChar = Chr(13) = True Then
            txtcosto.Focus()
        End If
    End Sub
    Private Sub cmbtipomenda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        If e.KeyChar = Chr(13) = True Then
            btnadd.Focus()
        End If
    End Sub
    ''' <summary>
    ''' '.' and ',' go through Cambiadecimales first. After that, Backspace, Enter, ',', '.' and the
    ''' digits 0 to 9 pass. Any other key becomes ChrW(0), so the text box ignores it.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcosto.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If e.KeyChar = ChrW(Keys.Back) Then
        ElseIf e.KeyChar = ControlChars.Cr Then
        ElseIf e.KeyChar = "," Then
        ElseIf e.KeyChar = "." Then
        Else
            If e.KeyChar >= "0"c And e.KeyChar <= "9"c Then
            Else
                e.KeyChar = ChrW(0)
            End If
        End If
        ' Enter moves focus to btnadd, so the line can be added right away.
        If e.KeyChar = Chr(13) = True Then
            btnadd.Focus()
        End If
    End Sub

    Private Sub Clear1()
        txtconcepto.Text = ""
        txtcosto.Text = ""
        txtconcepto.Focus()
    End Sub
    ''' <summary>
    ''' Asks whether to save only when EsMuyNuevo is 1, the grid has rows and lblordennro is 0.
    ''' Saving requires a non-empty txtprov. If GuardaOrdenCompraAqui fails, the handler returns
    ''' before anything is reset, so the unsaved order stays on screen.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles tlnew.Click
        Dim answer As Short
        If EsMuyNuevo = 1 And db1.RowCount > 0 And Val(lblordennro.Text) = 0 Then
            answer = MsgBox("¿Desea guardar los cambios en la Orden de Servicios o Solicitud Actual?", vbQuestion + vbYesNo, "Orden de Servicio en proceso")
            If answer = vbYes Then
                If txtprov.Text = "" Then
                    MsgBox("No puede almacenar una Orden sin datos del proveedor o Cliente", vbOKOnly + vbExclamation, "Datos incompletos")
                    txtrifprov.Focus()
                    Exit Sub
                End If
                If GuardaOrdenCompraAqui() = True Then
                    MsgBox("¡Orden Guardada Satisfactoriamente!", vbInformation, "Orden en Proceso almacenada")
                Else
                    Exit Sub
                End If
            End If
        End If
        EsMuyNuevo = 1 ''DESBLOQUEA EL SISTEMA DE BOTONES Y ACCIONES.

        lblordennro.Text = 0
        Txtordensita.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        Text = "Nueva Orden o Solcitud de Servicio en Proceso"
        ClearOrden()
        ' Both unlock calls take False, which opens the fields and controls for the new order.
        lockFunciones(False)
        lockpanel(False)

        ' Toolbar state for editing: save and cancel are on, and edit and new are off until
        ' tlcancel reverses them.
        tlsave.Enabled = True
        tlcancel.Enabled = True
        tledit.Enabled = False
        tlnew.Enabled = False

        LimpiarTodo()
        ' LLenarelTipoorden is given the order type still selected in cmbtipoorden after the
        ' reset.
        LLenarelTipoorden(cmbtipoorden.Text)

        SumaOrden()
        cmbsujeto.Focus()
    End Sub

    ''' <summary>
    ''' Hands every field to dPdf.PDFOrdenServicio. The eight captions and the eight values are each
    ''' packed into one string joined by "|~|", with an empty ninth slot and a trailing separator.
    ''' Caption n and value n therefore sit in the same position in both strings. The result is
    ''' whatever PDFOrdenServicio returns.
    ''' </summary>
    Private Function MyPagina_PDF(donde As String) As Boolean
        Dim l1 As dPdf = New dPdf
        Dim retornar As Boolean
        retornar = l1.PDFOrdenServicio(donde, _
                           lblordennro.Text, _
                           cmbsujeto.Text, _
                           txtrifprov.Text, _
                           txtprov.Text.ToUpper, _
                           txtdir.Text, _
                           txttelef.Text, _
                           txtmail.Text, _
                           txtpersoncont.Text, _
                           txtreferencia1.Text, _
                           cmbtipoorden.Text, _
                           lble1.Text & "|~|" & _
                           lble2.Text & "|~|" & _
                           lble3.Text & "|~|" & _
                           lble4.Text & "|~|" & _
                           lble5.Text & "|~|" & _
                           lble6.Text & "|~|" & _
                           lble7.Text & "|~|" & _
                           lble8.Text & "|~|" & _
                           "" & "|~|", _
                           txte1.Text & "|~|" & _
                           txte2.Text & "|~|" & _
                           txte3.Text & "|~|" & _
                           txte4.Text & "|~|" & _
                           txte5.Text & "|~|" & _
                           txte6.Text & "|~|" & _
                           txte7.Text & "|~|" & _
                           txte8.Text & "|~|" & _
                           "" & "|~|", _
                           db1, _
                           lblfulltotal.Text, cmbtipomenda.Text, lbldate.Text)
        l1 = Nothing
        If retornar = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns False before writing anything if the path is empty or StarHTM fails. Otherwise it
    ''' writes the company block, the order number and date, the subject fields, the eight
    ''' caption/value pairs and the line table, in that order. The result comes from EndtHTM.
    ''' </summary>
    Private Function MyPagina_webPr(Ruta_WEB As String) As Boolean '''''IMPRESION EN HTM PARA PROFORMAS CLINICAS
        Dim BH As Boolean
        If Ruta_WEB = "" Then Return False : Exit Function
        Dim HTM As HTM_print = New HTM_print
        BH = HTM.StarHTM(Ruta_WEB)
        If BH = False Then Return False : Exit Function
        Dim H_empresa As System.Text.StringBuilder = New System.Text.StringBuilder
        H_empresa.Length = 0
        H_empresa.Append("<p><strong>" & NombreEmpresa.ToString & "</strong><br />")
        H_empresa.Append(IDpais.ToString & ": <strong>" & RifEmpresa.ToString & "</strong><br />")
        H_empresa.Append("Dirección: <strong>" & DirEmpresa.ToString & "</strong><br />")
        H_empresa.Append("Teléfono: <strong>" & TelEmpresa.ToString & "</strong></p>")
        HTM.PrintHTM(H_empresa.ToString, "", 0, False, "") '''EN TABLA

        HTM.PrintHTM("Orden de Servicio # " & lblordennro.Text, "span", 1, True, "<br /><br />")
        HTM.PrintHTM("Fecha de Orden " & lbldate.Text, "span", 2, False, "<br /><br />")
        HTM.PrintHTM("Datos del " & cmbsujeto.Text, "span", 1, True, "<br />")
        HTM.PrintHTM(IDpais.ToString & " ", "span", 4, False, "")
        HTM.PrintHTM(txtrifprov.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("Nombre ", "span", 4, False, "")
        HTM.PrintHTM(txtprov.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("Direcci&oacute;n ", "span", 4, False, "")
        HTM.PrintHTM(txtdir.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("Telefonos ", "span", 4, False, "")
        HTM.PrintHTM(txttelef.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("E-mail ", "span", 4, False, "")
        HTM.PrintHTM(txtmail.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("Persona de Contacto ", "span", 4, False, "")
        HTM.PrintHTM(txtpersoncont.Text, "span", 3, False, "<br />")
        HTM.PrintHTM("Referencia ", "span", 4, False, "")
        HTM.PrintHTM(txtreferencia1.Text, "span", 3, False, "<br /><br />")
        HTM.PrintHTM("Datos del " & cmbtipoorden.Text, "span", 1, True, "<br />")
        HTM.PrintHTM(lble1.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte1.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble2.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte2.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble3.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte3.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble4.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte4.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble5.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte5.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble6.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte6.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble7.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte7.Text, "span", 3, False, "<br />")
        HTM.PrintHTM(lble8.Text & " ", "span", 4, False, "")
        HTM.PrintHTM(txte8.Text, "span", 3, False, "<br /><br />")
        HTM.PrintHTM("Descripciones y Observaciones " & cmbtipoorden.Text, "span", 1, True, "<br />")
        ' The same StringBuilder is emptied with Length = 0 and reused to build the line table.
        H_empresa.Length = 0
        H_empresa.Append("<table width=100% border='1'>")
        ' The table's column order differs from the grid. It shows row number, Descripción (grid
        ' column 0), Costo Estimado (column 2) and Moneda (column 1).
        H_empresa.Append("<tr><th bgcolor='#FCCBC6'  scope='col'>#</th><th bgcolor='#FCCBC6'  scope='col'>Descripción</th><th bgcolor='#FCCBC6' align='right' scope='col'>Costo Estimado</th><th bgcolor='#FCCBC6' scope='col'>Moneda</th></tr>")
        Dim j As Integer = 0
        For j = 0 To db1.Rows.Count - 1
            H_empresa.Append("<tr>")
            ' The row number is j + 1, so the first grid row prints as 1.
            H_empresa.Append("<td>" & (j + 1) & "</td><td>" & db1.Item(0, j).Value & "</td>")
            H_empresa.Append("<td align='right'>" & db1.Item(2, j).Value & "</td>")
            H_empresa.Append("<td>" & db1.Item(1, j).Value & "</td>")
            H_empresa.Append("</tr>")
        Next
        H_empresa.Append("<tr><td>&nbsp;</td><td align='right'>Total Estimado</td><td align='right'><strong>" & lblfulltotal.Text & "</strong></td><td>&nbsp;</td></tr>")
        H_empresa.Append("</table>")
        HTM.PrintHTM(H_empresa.ToString, "", 0, False, "<br />") '''EN TABLA
        HTM.PrintHTM(db1.RowCount & " Descripciones en Orden de Servicio o Solicitud!", "span", 2, True, "<br />")
        If HTM.EndtHTM = True Then Return True Else Return False
    End Function
    ''' <summary>
    ''' With empty input this returns the default False without connecting. It also returns False if
    ''' ConectaLe fails. Only the first matching row is used.
    ''' </summary>
    Friend Function LocalProveedores(bfind As String) As Boolean
        If bfind = "" Then Exit Function
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False : Exit Function

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Dashes are removed from both the stored RIF and bfind before comparing.
        MyCommand.CommandText = "select sproid, snombre, srif, stelefono, sdireccion, scorreo from proveedores where replace(srif,'-','') = @rif;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@rif", bfind.Replace("-", ""))
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim retornar As Boolean
            retornar = False
            ' Fields are cleared and the typed text is put back before checking for a match. If
            ' nothing matches, the user keeps the entered RIF and the other subject fields are
            ' empty.
            LimpiarCliente()
            txtrifprov.Text = bfind
            If MyData.Rows.Count > 0 Then
                txtrifprov.Text = MyData.Rows(0)("srif").ToString
                txtprov.Text = MyData.Rows(0)("snombre").ToString
                txttelef.Text = MyData.Rows(0)("stelefono").ToString
                ' A match replaces the typed text with the stored srif. Contact person and
                ' reference stay empty because LimpiarCliente cleared them.
                txtidprov.Text = Val(MyData.Rows(0)("sproid").ToString)
                txtdir.Text = MyData.Rows(0)("sdireccion").ToString
                txtmail.Text = MyData.Rows(0)("scorreo").ToString
                retornar = True
            End If
            ' The connection is closed on success, on no match and in the Catch path.
            CN_Close(CoN)
            Return retornar
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Trims the input and removes dots and dashes before the lookup, so "V-12.345" is searched as
    ''' "V12345". ObtenerDatosdeClientes returning "" means not found: the fields are cleared, the
    ''' normalized text is left in txtrifprov, and the result is False.
    ''' </summary>
    Friend Function LocalCliente(bfind As String) As Boolean
        If bfind = "" Then Exit Function
        bfind = Replace(Trim(bfind), ".", "")
        bfind = Replace(bfind, "-", "")
        Dim rfind As String
        Try
            rfind = ObtenerDatosdeClientes(bfind, 1)
            If rfind = "" Then
                LimpiarCliente()
                txtrifprov.Text = bfind
                Return False
            End If
            Dim prues() As String
            ' The reply is pipe-separated. Index 0 is the id, 1 the name, 2 the RIF, 3 the
            ' address, 4 the phone and 5 the email; note that 3 and 4 are stored in the reverse
            ' order of the form's tab chain. A reply with fewer than six fields throws, and the
            ' Catch clears the fields and returns False.
            prues = Split(rfind, "|")
            txtidprov.Text = Val(prues(0))
            txtprov.Text = prues(1)
            txtrifprov.Text = prues(2)
            txttelef.Text = prues(4)
            txtdir.Text = prues(3)
            txtmail.Text = prues(5)
            txtpersoncont.Text = ""
            txtreferencia1.Text = ""
            Return True
        Catch ex As Exception
            LimpiarCliente()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' On Enter the subject is looked up according to cmbsujeto. An empty RIF keeps focus in place.
    ''' A zero or empty txtidprov means nothing was found, so focus goes to txtprov for manual
    ''' entry. Otherwise the subject is filled and focus jumps to cmbtipoorden.
    ''' </summary>
    Private Sub txtrifprov_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtrifprov.KeyPress
        If e.KeyChar = Chr(13) = True Then
            If cmbsujeto.Text = "Cliente" Then
                If txtrifprov.Text <> "" Then
                    LocalCliente(txtrifprov.Text)
                End If
            Else
                If txtrifprov.Text <> "" Then
                    LocalProveedores(txtrifprov.Text)
                End If
            End If
            If txtrifprov.Text = "" Then
                txtrifprov.Focus()
                Exit Sub
            End If

            If Val(txtidprov.Text) = 0 Then
                txtprov.Focus()
            Else
                cmbtipoorden.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter moves through the subject fields in this order: txtprov, txtdir, txttelef, txtmail,
    ''' txtpersoncont, txtreferencia1, then cmbtipoorden.
    ''' </summary>
    Private Sub txtprov_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprov.KeyPress
        If e.KeyChar = Chr(13) = True Then
            txtdir.Focus()
        End If

    End Sub

    Private Sub txtdir_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdir.KeyPress
        If e.KeyChar = Chr(13) Then
            txttelef.Focus()
        End If
    End Sub


    Private Sub txttelef_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttelef.KeyPress
        If e.KeyChar = Chr(13) Then
            txtmail.Focus()
        End If
    End Sub


    Private Sub txtmail_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmail.KeyPress
        If e.KeyChar = Chr(13) Then
            txtpersoncont.Focus()
        End If
    End Sub

    Private Sub txtpersoncont_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpersoncont.KeyPress
        If e.KeyChar = Chr(13) Then
            txtreferencia1.Focus()
        End If
    End Sub

    Private Sub txtreferencia1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtreferencia1.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbtipoorden.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The light green background marks txtconcepto while it has focus, and the LostFocus handler
    ''' restores the standard window color.
    ''' </summary>
    Private Sub txtconcepto_GotFocus(sender As Object, e As EventArgs) Handles txtconcepto.GotFocus
        If txtconcepto.Focused Then
            txtconcepto.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtconcepto_LostFocus(sender As Object, e As EventArgs) Handles txtconcepto.LostFocus
        txtconcepto.BackColor = System.Drawing.SystemColors.Window
    End Sub

    ''' <summary>
    ''' Runs after Load has reset Txtordensita to 0, so focus starts there.
    ''' </summary>
    Private Sub orden_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Txtordensita.Focus()
    End Sub

    ''' <summary>
    ''' ToolStripButton8 reuses this handler through PerformClick, so both exits close and dispose
    ''' the form the same way.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' What happens depends on the exact text of cmbtipoorden. "Equipo Electrónico" and "Vehiculo o
    ''' Transporte" do nothing. "Producto Particular" opens Busqueda non-modally as an MDI child of
    ''' Main, with Tag "28" and lblllamada "OrdenSer". "Mobiliario y Muebles" opens muebles modally,
    ''' and any other text does nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnlocal.Click
        If cmbtipoorden.Text = "Equipo Electrónico" Then
            Exit Sub
        End If

        If cmbtipoorden.Text = "Vehiculo o Transporte" Then
            Exit Sub
        End If

        If cmbtipoorden.Text = "Producto Particular" Then
            Busqueda.Tag = "28"
            Busqueda.lblllamada.Text = "OrdenSer"
            Busqueda.TlAdd.Enabled = True
            Busqueda.MdiParent = Main
            Busqueda.TextBox1.Focus()
            Busqueda.Show()
            Exit Sub
        End If
        If cmbtipoorden.Text = "Mobiliario y Muebles" Then
            muebles.lblllamada.Text = "OrdenSer"
            muebles.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Column positions are relied on elsewhere. YesAdd adds cells in this order, SumaOrden reads
    ''' column 2, and the HTML table reads columns 0, 1 and 2. The fourth column always gets "" from
    ''' YesAdd.
    ''' </summary>
    Private Sub PrepararColumnas() '''PREPARA LAS COLMUMANAS DEL DATAGRI2VIEW
        db1.Columns.Clear()
        db1.Columns.Add(0, "Descripción")
        db1.Columns.Add(1, "Moneda")
        db1.Columns.Add(2, "Costo Estimado")
        db1.Columns.Add(3, "PR")
        db1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(0).Width = 400
        db1.Columns(2).Width = 120
        db1.Rows.Clear()
        SumaOrden()
    End Sub

    ''' <summary>
    ''' An empty concept returns focus to txtconcepto. A non-numeric cost resets txtcosto to 0. In
    ''' both cases nothing is added.
    ''' </summary>
    Private Function YesAdd() As Boolean
        ''VALIDAR QUE EXISTA DATOS A PARTIR DE DESCRIPCION, MONEDA Y MONTO
        If txtconcepto.Text = "" Then
            txtconcepto.Focus()
            Exit Function
        End If

        If Not IsNumeric(txtcosto.Text) Then
            txtcosto.Text = 0
            Exit Function
        End If
        ' The cost is stored as text formatted by My_Formati. SumaOrden parses it back with
        ' IsNumeric and CDbl, so a format it cannot parse would count as 0 in the total.
        db1.Rows.Add(txtconcepto.Text, cmbtipomenda.Text, My_Formati(CDbl(txtcosto.Text), decTot, 1), "")

        ''SUMAR LA FACTURA ESTIMADA, TOTAL
        SumaOrden()


        '''luego limpiamos el txt de productos para que elija uno nuevo
        Clear1()
        ' While cmbtipomenda stays disabled, every later line carries the same Moneda as the first
        ' line.
        If db1.RowCount > 0 Then
            cmbtipomenda.Enabled = False 'No Puede Cambiarlo hasta que Agregue o Modifique la Grilla.

        End If

    End Function

    ''' <summary>
    ''' Returns the form to its locked view state, with the toolbar the mirror image of tlnew.
    ''' EsMuyNuevo goes back to 0, so the next tlnew click will not offer to save.
    ''' </summary>
    Private Sub tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        ' A current order number above imaxlejos raises it before the fields are reset to 0.
        If Val(lblordennro.Text) > imaxlejos Then imaxlejos = Val(lblordennro.Text)
        lblordennro.Text = 0
        Txtordensita.Text = 0
        lockpanel(True)
        lockFunciones(True)
        LimpiarTodo()

        tlsave.Enabled = False
        tlcancel.Enabled = False
        tledit.Enabled = True
        tlnew.Enabled = True
        tldevol1.Enabled = False

        EsMuyNuevo = 0
    End Sub

End Class
