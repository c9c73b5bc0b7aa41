''' <summary>
''' Lets the user pick an active medical professional and a specialty, enter a fee in one of the
''' configured currencies, and add that fee as a one-unit service line to either a quote or a sale.
''' FindMedicos loads a professional into the fields and enables adding. Lclear resets the fields
''' and reloads the specialty list. Cuentalocalxx converts the typed price into the base currency
''' and shows it in Label11; TlADdInvoice passes that value on, sending the line to Presupuestos
''' when the form's Tag is "p1" and to ventas otherwise. Every query here reuses connection,
''' command, adapter and table objects that are declared outside this class.
''' </summary>
Public Class MedicosAdd

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub BuscarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarToolStripMenuItem.Click
        ' The list dialog is reused, so its caption and checkbox text are set again each time
        ' before it is shown modally.
        ListaClientes.Text = "Listado de Medicos y Profesionales"
        ListaClientes.chkopcion.Text = "Agregar Resultados a Medicos Add"
        ListaClientes.TextBox1.Focus()
        ListaClientes.ShowDialog()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.BuscarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub TlADdInvoice_Click(sender As Object, e As EventArgs) Handles TlADdInvoice.Click
        Dim namex As String
        ' The "(E)" entry is replaced by the tax name from DevTaxNameSTR(0); any other selected
        ' text is passed on unchanged.
        If CmbTax.Text = "(E)" Then
            namex = DevTaxNameSTR(0)
        Else
            namex = CmbTax.Text
        End If

        If Val(Me.lblIdMedico.Text) = 0 Then
            MsgBox("¡No puede avanzar sin definir un Profesional!", vbExclamation, "Datos incompletos")
            Exit Sub
        End If
        If TxtEspecialidad.Text = "" Then
            MsgBox("¡Debe seleccionar una especialdiad para el profesional!", vbExclamation, "Datos incompletos")
            TxtEspecialidad.Focus()
            Exit Sub
        End If
        Dim ctd As Double = 0
        ' The amount comes from Label11, the converted base-currency total, and TxtPrecio only has
        ' to be numeric. An empty or non-numeric price leaves ctd at 0, so the method stops below.
        If IsNumeric(Me.TxtPrecio.Text) Then ctd = Me.Label11.Text
        If ctd = 0 Then
            MsgBox("¡No puede establecer el precio sin definir la cantidad!", vbExclamation, "Cantidad Invalida")
            Exit Sub
        End If

        If Me.Tag = "p1" Then
            ' Apostrophes are stripped from the description; the line goes in as quantity 1 with
            ' unit price ctd and unit "UNI".
            Presupuestos.Add_EServicio(Replace(lblAddtText.Text, "'", ""), 1, ctd, namex, "UNI", "", 0, 0)
        Else
            ventas.Add_EServicio(Replace(lblAddtText.Text, "'", ""), 1, ctd, namex, "UNI", "", 0, 0)
        End If

        ' Clearing disables TlADdInvoice again, so another professional must be found before the
        ' next line can be added.
        Me.Lclear()

    End Sub

    ''' <summary>
    ''' Returns True only when an active professional matches and has a specialty row. An empty
    ''' search exits with the default False. Dots and hyphens are removed first, so "V-12.345"
    ''' becomes "V12345". With buscaBy 1 the search is a parameterised match on mrif; with any other
    ''' value it is a numeric match on mid through Val, so non-numeric text searches for id 0.
    ''' </summary>
    Friend Function FindMedicos(bfind As String, buscaBy As Short) As Boolean
        If bfind = "" Then Exit Function
        bfind = Replace(Trim(bfind), ".", "")
        bfind = Replace(bfind, "-", "")

        ' The form is cleared before the connection attempt, so a failed or empty search still
        ' leaves it blank.
        Lclear()

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim sqlx = " and tc.mid=" & Val(bfind)
        ' The command object is shared, so parameters from an earlier query must be removed.
        MyCommand.Parameters.Clear()
        If buscaBy = 1 Then
            sqlx = " and tc.mrif=@mrif"
            MyCommand.Parameters.AddWithValue("@mrif", bfind.Replace("-", "").Replace(".", "").Trim)
        End If

        ' The inner join hides professionals whose specialty code has no row in especialities.
        ' Only the first returned row is used.
        MyCommand.CommandText = "SELECT tc.mid,tc.mrif,tc.mnombre,tc.mactive,tc.midespeciality,es.especiality_name From
    medicosprof As tc INNER JOIN especialities As es On tc.midespeciality = es.especiality_code where tc.mactive=1" & sqlx

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim resultado As Boolean = False
            If MyData.Rows.Count > 0 Then
                lblIdMedico.Text = MyData.Rows(0).Item("mid").ToString
                txtnombre.Text = MyData.Rows(0).Item("mnombre").ToString.ToUpper
                txtrif.Text = Replace(MyData.Rows(0).Item("mrif").ToString, "-", "")
                lblIdEspeciality.Text = Val(MyData.Rows(0).Item("midespeciality").ToString)
                TxtEspecialidad.Text = MyData.Rows(0).Item("especiality_name").ToString
                resultado = True
                TlADdInvoice.Enabled = True
                ' The description has the form "Honorarios: <specialty> (<name>,<rif>)" and is
                ' later sent as the line text.
                lblAddtText.Text = "Honorarios: " & TxtEspecialidad.Text & " (" & txtnombre.Text & "," & txtrif.Text & ")"
                BtnEspecility.Enabled = True
                TxtEspecialidad.Enabled = True
            End If
            CN_Close(CoN)
            Return resultado
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Setting lblIdMedico to an empty string makes Val return 0, so TlADdInvoice rejects adding
    ''' until FindMedicos succeeds again.
    ''' </summary>
    Sub Lclear()
        txtnombre.Text = ""
        lblIdMedico.Text = ""
        txtrif.Clear()
        Me.RecargarEspecilidad()
        lblIdEspeciality.Text = 0
        TlADdInvoice.Enabled = False
        TxtPrecio.Clear()
        lblAddtText.Text = "Nada que Incluir"
        BtnEspecility.Enabled = False
        TxtEspecialidad.Enabled = False
    End Sub

    Friend Sub RecargarEspecilidad()
        ' If the connection fails, the existing specialty items are left as they are.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub
        TxtEspecialidad.Items.Clear()
        TxtEspecialidad.Text = ""
        MyData = New DataTable

        MyCommand.Connection = CoN
        Dim sqlx As String = "select * from especialities"
        MyCommand.CommandText = sqlx & " order by especiality_name asc"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim I As Integer
            Dim strx As String
            For I = 0 To MyData.Rows.Count - 1
                strx = MyData.Rows(I).Item("especiality_name").ToString.ToUpper
                ' When Ltrue is false, only the first six specialties (indexes 0 to 5) are listed
                ' plainly; later ones get the prefix.
                If Not Ltrue And I > 5 Then strx = " DEMO - Debe activar el Producto - " & MyData.Rows(I).Item("especiality_name").ToString.ToUpper

                TxtEspecialidad.Items.Add(strx)
            Next I
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox("¡No se pudieron cargar las especialidades! " & ex.Message, vbExclamation, "Especialidades")
        End Try
    End Sub

    Private Sub MedicosAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dev_Tax_ListAdd(CmbTax)
        Me.RecargarEspecilidad()
        ' The default tax entry depends on IsContribuyente: index 1 when it is set, index 0
        ' otherwise.
        If IsContribuyente Then
            CmbTax.Text = DevTaxNameSTR(1)
        Else
            CmbTax.Text = DevTaxNameSTR(0)
        End If

        Label10.Text = Mone.ToString
        Label12.Text = Mone.ToString

        Label11.Text = 0
        CmbMoneda.Enabled = False
        CmbMoneda.Items.Clear()
        CmbMoneda.Items.Add(Mone.ToString)
        ' The two extra currencies are offered only when PvpEnOtraMOneda is set, and only if their
        ' names are not empty.
        If PvpEnOtraMOneda Then
            If Not Monex1.ToString = "" Then CmbMoneda.Items.Add(Monex1.ToString)
            If Not Monex2.ToString = "" Then CmbMoneda.Items.Add(Monex2.ToString)
            CmbMoneda.Enabled = True
        End If
        CmbMoneda.Text = Mone.ToString
        Label4.Text = "Total " + Mone.ToString
        Label5.Text = IVApais.ToString
    End Sub

    Private Sub TXTPRECIO_TextChanged(sender As Object, e As EventArgs) Handles TxtPrecio.TextChanged

        ' Only typing by the user triggers a recalculation. Text set from code is skipped, which
        ' is why CmbMoneda calls Cuentalocalxx directly.
        If Not Me.TxtPrecio.Focused Then Exit Sub


        Cuentalocalxx()
    End Sub

    Private Sub Cuentalocalxx()
        Dim pv As Double

        pv = 0
        ' Non-numeric text counts as 0. TxtPrecio.Tag keeps the raw text that was typed.
        If IsNumeric(TxtPrecio.Text) Then pv = TxtPrecio.Text
        TxtPrecio.Tag = TxtPrecio.Text

        ' A price in a currency other than Mone is converted with that currency's exchange rate
        ' before it is formatted to decTot decimals.
        If Not Label10.Text = Mone.ToString Then
            pv = PriceInDifMoneyUPS(pv, DevMonedaValorcambioInternaDBL(Label10.Text))
        End If

        Label11.Text = My_Formati(pv, decTot, 1)

    End Sub

    Private Sub TlExit_Click(sender As Object, e As EventArgs) Handles TlExit.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub txtsearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsearch.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtsearch.Text = "" Then Exit Sub
            FindMedicos(txtsearch.Text, 1)
        End If
    End Sub

    Private Sub TXTprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPrecio.KeyPress

        ' Both '.' and ',' are passed through Cambiadecimales before the filter below; Esc closes
        ' the form.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If e.KeyChar = Chr(27) Then SalirToolStripMenuItem.PerformClick()
        Select Case e.KeyChar
            ' Digits, backspace, Enter and the two separators pass through; any other key is
            ' replaced so it is not typed.
            Case "0" To "9", ChrW(8), ChrW(Keys.Return), ",", "."
            Case Else
                'Ignorar el caracter 
                e.KeyChar = ""
        End Select

        ' Enter moves focus to the toolbar, which ends price entry.
        If e.KeyChar = Chr(Keys.Enter) Then Me.ToolStrip1.Focus()

    End Sub

    Private Sub CmbMoneda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMoneda.SelectedIndexChanged

        If Not CmbMoneda.Focused Then Exit Sub
        Me.Label10.Text = CmbMoneda.Text
        ' The price is cleared so that an old amount is not read in the newly chosen currency.
        TxtPrecio.Text = ""
        Me.Cuentalocalxx()
    End Sub

    Private Sub txtcompañia_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub TlNewCustomer_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TlEdit_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TlKill_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub CmdCancel_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub CmdSalvar_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub txtpoliza_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub txtemail_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub txttel_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub txtdir_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub txtdir_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub Txtnombre_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub txtrif_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

    Private Sub BtnEspecility_Click(sender As Object, e As EventArgs) Handles BtnEspecility.Click
        ' lblAction is set to 2 before the specialty dialog opens modally.
        Especility.lblAction.Text = 2
        Especility.ShowDialog()
    End Sub
End Class
