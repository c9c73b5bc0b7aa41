' Handles the expense form's printing, its document-type edit locks, its reporting-period picker
' and its duplicate check against the database. Picking a period in cmbmoving fills date1/date2
' and then calls Seleccionar, which writes the report title into lblopcione. The date ValueChanged
' handlers call Seleccionar again, so the title keeps pace with manual date edits. PreparaTipoDoc
' calls LockControlsbyIva before Sumarcompra, so fields are locked before totals are recomputed.
' VerificarSiExisteoNoGasto opens its own connection and closes it on every exit path.
Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' i picks the report: 0 prints Dbcompra through the column map arr1, and 1 prints DBPrepara
    ''' with columns 0 to 9 in order. Any other value prints nothing. iNorma is passed straight
    ''' through to OpcionPrint.
    ''' </summary>
    Public Sub Imprimirtodos(ByVal i As Short, ByVal iNorma As Boolean)
        '_______________________________________________________________________
        '______________ Imprimir la Lista de Facturas de Compras_______________
        Dim arr1() As Integer, arr2() As Integer, arrpos() As Integer, arrdec() As Integer, IsAddcolAll As Boolean = False
        Dim InColtot() As String, Ingrecol() As Integer
        Dim Op As New OpcionPrint
        If i = 0 Then
            ' arr1 lists source columns in print order and arr2 their widths. arrpos is arr2
            ' shifted right by one with a leading 0, so the third offset, 180, is the second
            ' column's width. Only the last three columns get arrdec = 1.
            arr1 = {1, 5, 6, 8, 2, 3, 0, 16, 40, 34}
            arr2 = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            arrpos = {0, 80, 180, 75, 120, 70, 70, 80, 100, 100}
            arrdec = {0, 0, 0, 0, 0, 0, 0, 1, 1, 1}
            ' The Tag may be unset or non-numeric, so it is normalised to 0, which makes the CStr
            ' in the totals row yield "0" instead of an arbitrary value.
            If Not IsNumeric(LblTotalMoneda2.Tag) Then
                LblTotalMoneda2.Tag = 0
            End If
            ' The totals row puts its caption under the second column and the three totals under
            ' the last three, matching the ten entries of arr1.
            InColtot = {"", "Total General de Gastos ", "", "", "", "", "", LblTotalMoneda1.Text, LblTotalMoneda2.Text, CStr(LblTotalMoneda2.Tag)}
            ' Ingrecol matches arr2 except for the third (80 vs 75) and seventh (85 vs 80) widths.
            Ingrecol = {80, 180, 80, 120, 70, 70, 85, 100, 100, 100}
            ' Rows.Count - 1 is the last row index, so an empty grid passes -1.
            Op.MadeReportPrinted(iNorma, Dbcompra, Dbcompra.Rows.Count - 1, lblopcione.Text, "Discriminado por " + lblpordonde.Text + " " + cmbtiposall.Text, 6, 7, True, arr1, arr2, arrpos, arrdec, InColtot, Ingrecol, 0, True)

        ElseIf i = 1 Then
            arr1 = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            arr2 = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            arrpos = {0, 80, 180, 75, 120, 70, 70, 80, 100, 100}
            arrdec = {0, 0, 0, 0, 0, 0, 0, 1, 1, 1}
            If Not IsNumeric(LblTotalMoneda2.Tag) Then
                LblTotalMoneda2.Tag = 0
            End If
            InColtot = {"", "Total General de Gastos ", "", "", "", "", "", LblTotalMoneda1.Text, LblTotalMoneda2.Text, CStr(LblTotalMoneda2.Tag)}
            Ingrecol = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            Op.MadeReportPrinted(iNorma, DBPrepara, DBPrepara.Rows.Count - 1, lblopcione.Text, "Totalizado por tipo de gasto", 6, 7, False, arr1, arr2, arrpos, arrdec, InColtot, Ingrecol, 0, True)
        End If
    End Sub
    ''' <summary>
    ''' Both linked-number fields are disabled first, and at most one is re-enabled, only while
    ''' txtnumfac is editable. Type 0 enables txtnvinculotne, types 1 and 4 enable txtna, and types
    ''' 2 and 5 enable neither. Any other value, 3 included, takes label text 3.
    ''' </summary>
    Private Sub PreparaTipoDoc()
        txtna.Enabled = False
        txtnvinculotne.Enabled = False
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then
            Label14.Text = TipoDocCompraGastosSTR(0)
            If txtnumfac.Enabled = True Then txtnvinculotne.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            Label14.Text = TipoDocCompraGastosSTR(1)
            If txtnumfac.Enabled = True Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then
            Label14.Text = TipoDocCompraGastosSTR(2)
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then
            Label14.Text = TipoDocCompraGastosSTR(4)
            If txtnumfac.Enabled = True Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 5 Then
            Label14.Text = TipoDocCompraGastosSTR(5)
        Else
            Label14.Text = TipoDocCompraGastosSTR(3)
        End If
        LockControlsbyIva()
        Call Sumarcompra()
        ' While btnaplica is enabled, btnpagos is off for types 1 and 4 and on for every other
        ' type.
        If btnaplica.Enabled Then
            If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then btnpagos.Enabled = False Else btnpagos.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' All six fields are unlocked and then selectively relocked. isit is False only for types 0, 1
    ''' and 4; every other type makes all six read-only. For types 0, 1 and 4, a base field locks
    ''' when its rate is zero or negative. For example, type 0 with LocalIva(2) = 0 locks only
    ''' txtbase3.
    ''' </summary>
    Private Sub LockControlsbyIva()
        txtbase1.ReadOnly = False
        txtbase2.ReadOnly = False
        txtbase3.ReadOnly = False
        txtbase4.ReadOnly = False
        txtpercibido.ReadOnly = False
        txtigtf.ReadOnly = False
        Dim isit As Boolean = True
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then isit = False
        If LocalIva(0) <= 0 Or isit Then txtbase1.ReadOnly = True
        If LocalIva(1) <= 0 Or isit Then txtbase2.ReadOnly = True
        If LocalIva(2) <= 0 Or isit Then txtbase3.ReadOnly = True
        If LocalIva(3) <= 0 Or isit Then txtbase4.ReadOnly = True
        If isit Then txtpercibido.ReadOnly = True
        If isit Then txtigtf.ReadOnly = True
    End Sub
    Friend Sub InicioInforme()
        ' The item texts must match the strings compared in cmbmoving_SelectedIndexChanged and
        ' Seleccionar exactly.
        cmbmoving.Items.Clear()
        cmbmoving.Items.Add("HOY")
        cmbmoving.Items.Add("AYER")
        cmbmoving.Items.Add("EL DIA")
        cmbmoving.Items.Add("MES ACTUAL")
        cmbmoving.Items.Add("MES ANTERIOR")
        cmbmoving.Items.Add("MES")
        cmbmoving.Items.Add("AÑO ACTUAL")
        cmbmoving.Items.Add("AÑO ANTERIOR")
        cmbmoving.Items.Add("POR RANGO")
        Seleccionar()
    End Sub
    Private Sub cmbmoving_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbmoving.GotFocus
        ' Together with KeyPress discarding every key but Enter, this leaves list selection as the
        ' way to change the text.
        My.Computer.Clipboard.Clear()
    End Sub
    Private Sub cmbmoving_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbmoving.KeyPress
        Select Case e.KeyChar
            Case ChrW(ConsoleKey.Enter)
            Case Else
                e.KeyChar = ChrW(0)
        End Select
        ' Enter moves on only when date1 is editable, which is just for EL DIA, MES and POR RANGO.
        If e.KeyChar = ChrW(ConsoleKey.Enter) Then If date1.Enabled Then date1.Focus()
    End Sub
    Private Sub cmbmoving_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbmoving.SelectedIndexChanged
        ' Both dates are disabled first, and each branch re-enables only what it needs.
        date1.Enabled = False : date2.Enabled = False
        ' An empty selection falls back to HOY and writes that text back, so Seleccionar can build
        ' a title.
        If cmbmoving.Text = "" Or cmbmoving.Text = "HOY" Then
            cmbmoving.Text = "HOY"
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "AYER" Then
            date1.Text = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "EL DIA" Then
            date2.Text = date1.Text
            date1.Enabled = True : date1.Focus()
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            ' Dates are derived from the date in Main.LblFecaja. If that is the 15th of month 3,
            ' MES ANTERIOR sets date1 to the 15th of month 2, and Seleccionar then uses only the
            ' month and year.
            date1.Text = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "MES" Then
            date2.Text = date1.Text
            date1.Enabled = True : date1.Focus()
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            date1.Text = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "POR RANGO" Then
            date1.Enabled = True
            date2.Enabled = True : date1.Focus()
        End If
        ' Called explicitly because the dates may not change, and then no ValueChanged would
        ' refresh the title.
        Seleccionar()
    End Sub
    Private Sub Seleccionar(Optional ByVal chispa As Boolean = False)
        Dim fecha As Date = date1.Value
        ' The prefix is kept in lblopcione.Tag. Passing chispa = True leaves it empty.
        If chispa = False Then lblopcione.Tag = "Lista de Gastos" Else lblopcione.Tag = ""
        If cmbmoving.Text = "HOY" Then
            lblopcione.Text = lblopcione.Tag & " " & "De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "AYER" Then
            lblopcione.Text = lblopcione.Tag & " " & "De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "EL DIA" Then
            ' "D" joined with "EL DIA" reads "DEL DIA".
            lblopcione.Text = lblopcione.Tag & " " & "D" & cmbmoving.Text & " (" & date1.Value & ")"
            ' Setting date2 raises date2_ValueChanged, which calls Seleccionar once more. The
            ' second pass sets the same value, so nothing further fires.
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(Val(fecha.Month)) & " - " & fecha.Year
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(Val(fecha.Month)) & " - " & fecha.Year
        ElseIf cmbmoving.Text = "MES" Then
            lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(Val(fecha.Month)) & " - " & fecha.Year
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            lblopcione.Text = lblopcione.Tag & " " & "Del Año " & fecha.Year
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            lblopcione.Text = lblopcione.Tag & " " & "Del Año " & fecha.Year
        ElseIf cmbmoving.Text = "POR RANGO" Then
            lblopcione.Text = lblopcione.Tag & " Por Rango Desde (" & date1.Value & ") Hasta (" & date2.Value & ")"
        End If
    End Sub
    Private Sub date1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = ChrW(ConsoleKey.Enter) Then If date2.Enabled Then date2.Focus()
    End Sub
    Private Sub date2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = ChrW(ConsoleKey.Enter) Then ToolStrip3.Focus()
    End Sub
    Private Sub date2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub date1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date1.ValueChanged
        Seleccionar()
    End Sub
    Private Sub btndelette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfin.Click
        Dim inRes As Integer = MsgBox("¿Seguro que desea cancelar esta Gasto?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gastos y Servicios")
        ' 7 is the MsgBox result for No, so only Yes goes on to clear the form.
        If inRes = 7 Then Exit Sub 'no quiere hacer nada desde aaki
        Call LIMPIAR_tODOS()
        TabControl1.SelectTab(0)
        Panel1.Enabled = False
        btnaplica.Enabled = False : btnfin.Enabled = False
        lblcompran.Text = Nothing
        tledit.Enabled = False : tlkill.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns True only if a row matches the document number, control number and provider id
    ''' together. A failed connection, no match and any exception all return False.
    ''' </summary>
    Private Function VerificarSiExisteoNoGasto(ByVal inlidprov As Integer, ByVal inlndoc As String, ByVal inlnctrl As String) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return False
        Try
            MyData = New DataTable()
            MyCommand.Connection = CoN
            Dim lswhere As String = "where "
            MyCommand.CommandText = "select gnumerof from lista_gastos where gnumerof=@gnumerof and gncontrol=@gncontrol and gidprov=@gidprov;"
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@gnumerof", inlndoc)
            MyCommand.Parameters.AddWithValue("@gncontrol", inlnctrl)
            ' The provider id is sent as text.
            MyCommand.Parameters.AddWithValue("@gidprov", CStr(inlidprov))
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' The connection is closed before either return.
            If MyData.Rows.Count = 0 Then CN_Close(CoN) : Return False
            CN_Close(CoN) : Return True
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN) : Return False
        End Try
    End Function
End Class
