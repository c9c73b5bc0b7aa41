' Records bank movements for an account and month, and also deletes accounts, prints and exports
' the two grids, and routes toolbar and keyboard navigation. Adding or editing a movement cleans
' and checks the entry fields, compares the date with the cash date in Main.LblFecaja and with the
' month key in Lblmoving, then either inserts through Set_Bancos_FeedLine or, when Isedit is
' nonzero, adjusts btotal in banco and rewrites grid row Slrow1 before saving the month. Shared
' state lives in form controls and fields: lblidcuenta holds the account id, Lblmoving the
' conciliation month, and dondeEstoy the active tab. Opening the entry panel disables the
' toolbars, and CerrarLasAqui enables them again and reloads the data.
Partial Public Class Bancos
    Inherits System.Windows.Forms.Form

    Private Sub btnadd_Click(sender As System.Object, e As System.EventArgs) Handles btnadd.Click
        ' Tabs become spaces, and apostrophes and CR-LF pairs are removed before the length test,
        ' so the three-character minimum applies to the text that is stored.
        cmbopera.Text = Replace(cmbopera.Text, vbTab, " ")
        cmbopera.Text = Replace(cmbopera.Text, "'", "")
        cmbopera.Text = Replace(cmbopera.Text, vbCrLf, "")
        If cmbopera.Text.Length < 3 Then
            MsgBox("¡Especifique el concepto o Descripción!", 48, "Datos incompletos") : cmbopera.Focus() : Exit Sub
        End If
        If txtref.Text.Length < 1 Then
            MsgBox("¡Especifique el concepto o Descripción!", 48, "Datos incompletos") : txtref.Focus() : Exit Sub
        End If
        ' Two checks are needed because IsNumeric accepts "0" and "-5", which the comparison below
        ' then rejects; a rejected amount is cleared so the user retypes it.
        If IsNumeric(txtmontobs.Text) = False Then
            MsgBox("¡Monto en " + Mone.ToString + " incorrecto!", 48, "Datos incompletos") : txtmontobs.Text = "" : txtmontobs.Focus() : Exit Sub
        End If
        If txtmontobs.Text <= 0 Then
            MsgBox("¡Monto en " + Mone.ToString + " incorrecto!", 48, "Datos incompletos") : txtmontobs.Text = "" : txtmontobs.Focus() : Exit Sub
        End If

        ' Both dates go through eformatTime so they compare on the same footing; a movement dated
        ' after the cash date is refused.
        Dim na As Date = eformatTime(Main.LblFecaja.Text)
        If eformatTime(date2.Value) > na Then
            MsgBox("¡La fecha seleccionada es mayor a la fecha actual!", 48, "Error al registrar movimiento") : date2.Focus() : Exit Sub
        End If
        ' Builds the month key as the first three letters of Dev_Mes for the month, uppercased,
        ' then a hyphen and the year; for a date in 2024 it ends in "-2024". It must equal
        ' Lblmoving, so a movement can only go into the month being reconciled.
        Dim emesporsi As String = Strings.Left(Dev_Mes(date2.Value.Month), 3).ToUpper + "-" & date2.Value.Year
        If emesporsi <> Lblmoving.Text Then : MsgBox("¡El mes introducido del registro no coincide con el mes de concialiación!", 48, "Mes del registro (" + emesporsi + ") mes de conciliación (" + Lblmoving.Text + ")") : Exit Sub
        End If
        ' emes is the key of the cash date's month; when the reconciled month differs, the entry
        ' is historical and needs extra confirmation.
        Dim emes As String = Strings.Left(Dev_Mes(na.Month), 3).ToUpper + "-" & na.Year
        Dim aeditar As Boolean = True
        If emes <> Lblmoving.Text Then
            MsgBox("¡Este registro pertenece a un Mes distinto al mes Actual " + emes + "!", 48, "Movimientos Bancarios Históricos")
            Dim xe As Int16 = 7
            ' Style 36 asks a Yes/No question, and a return of 7 means No.
            xe = MsgBox("¿Desea continuar con este ingreso o modificación?", 36, "Modificar o Registrar en Mes Histórico")
            If xe = 7 Then Exit Sub
            Seguro(83, "Ingresar o Editar Registro en Movimeintos del Mes anterior " + Lblmoving.Text)
            ' Seguro must leave HrespA True for the historical entry to go ahead.
            If HrespA = False Then Exit Sub
            MsgBox("¡Estos cambios no afectarán el valor actual del Saldo de la Cuenta, solo afectarán la Conciliación!", 64, "Modificación Historica de Movimientos")
            ' aeditar False is passed to Set_Bancos_FeedLine and also skips the btotal update in
            ' the edit branch, which matches the message that the account balance is unchanged.
            aeditar = False
        End If
        Dim escargo As Boolean = False : Dim mas As Char = "+"

        ' Only the exact text "Egreso (-)" makes the movement a charge with sign "-"; every other
        ' type is treated as a credit with "+".
        If lbltipoOpera.Text = "Egreso (-)" Then : escargo = True : mas = "-"
        End If
        If Isedit = 0 Then
            ' On failure the handler exits before CerrarLasAqui, so the panel stays open with the
            ' user's data.
            If Set_Bancos_FeedLine(Val(lblidcuenta.Text), escargo, txtmontobs.Text, date2.Value, LimpiarCaracterStrangeSTR(txtref.Text), LimpiarCaracterStrangeSTR(cmbopera.Text), aeditar, 0, "") = True Then
                lblfinal.Text = "Agregado Registro (" + txtref.Text + ") por " + txtmontobs.Text + " " + lblmonecheck.Text
                Add_clear()
            Else
                lblfinal.Text = "No se pudo incluir el registro"
                MsgBox("¡Imposible incluir el registro!", 48, " Error en proceso") : Exit Sub
            End If
        Else
            If aeditar = True Then
                ' The SQL text is built from the original sign in lbltipoOpera.Tag and the
                ' original amount in txtmontobs.Tag, followed by the new sign and amount. With a
                ' Tag of "-", an old amount of 100 and a new credit of 150, it reads
                ' "btotal=btotal-100,btotal=btotal +150".
                If CrearVarios("update banco set btotal=btotal" & lbltipoOpera.Tag & PrepararMontosDBLparaDB(txtmontobs.Tag) & ",btotal=btotal " & mas & PrepararMontosDBLparaDB(txtmontobs.Text) & " where bid=" & Val(lblidcuenta.Text), 0) = False Then
                    MsgBox("Imposible Modificar este registro", 48, "Error al Modificar")
                    Exit Sub
                End If
            End If

            ' Rewrites the selected grid row: date, concept and reference, then the amount in
            ' column 3 for a credit or column 4 for a charge with the other column zeroed, and the
            ' sign in column 6.
            db2.Item(0, Slrow1).Value = date2.Value
            db2.Item(1, Slrow1).Value = cmbopera.Text
            db2.Item(2, Slrow1).Value = txtref.Text
            Dim dov As Double = 0
            Dim entra As Double = 0
            entra = db2.Item(3, Slrow1).Value
            db2.Item(3, Slrow1).Value = txtmontobs.Text
            db2.Item(4, Slrow1).Value = 0
            If escargo = True Then
                entra = db2.Item(4, Slrow1).Value
                db2.Item(3, Slrow1).Value = 0
                db2.Item(4, Slrow1).Value = txtmontobs.Text
            End If
            db2.Item(6, Slrow1).Value = mas

            ' The whole month is saved from the edited grid together with the opening balance in
            ' txtsaldoinicia.
            GuardarDatosBancoTodo(Val(lblidcuenta.Text), Lblmoving.Text, txtsaldoinicia.Text)


        End If
        ' Reached after a successful insert and after every edit; it closes the panel and reloads
        ' the account and the month.
        CerrarLasAqui()
        ListarBancos()
    End Sub
    ''' <summary>
    ''' Puts emonto into one of the fund slots that AddFondoValor receives and leaves the rest at
    ''' zero. ilo 1 uses slots 0-2, ilo 2 uses 6-8, ilo 3 uses 9-11, and any other value except 4
    ''' uses 3-5, in the order Mone, Monex1, Monex2. ilo 4 always uses slot 12 whatever the
    ''' currency. For example, ilo 3 with Monex1 fills slot 10. If the currency matches none of the
    ''' three, every slot stays zero and AddFondoValor is still called. The result is
    ''' AddFondoValor's return value.
    ''' </summary>
    Public Function AfectarOrigenesefectivo(ByVal ilo As Integer, ByVal esimbolo As String, ByVal emonto As Double, ByVal emoneda As String, ByVal describelo As String) As Boolean
        Dim tmonede(13) As Double
        If ilo = 1 Then
            If emoneda = Mone.ToString Then
                tmonede(0) = emonto
            ElseIf emoneda = Monex1.ToString Then
                tmonede(1) = emonto
            ElseIf emoneda = Monex2.ToString Then
                tmonede(2) = emonto
            End If
        ElseIf ilo = 2 Then
            If emoneda = Mone.ToString Then
                tmonede(6) = emonto
            ElseIf emoneda = Monex1.ToString Then
                tmonede(7) = emonto
            ElseIf emoneda = Monex2.ToString Then
                tmonede(8) = emonto
            End If
        ElseIf ilo = 3 Then
            If emoneda = Mone.ToString Then
                tmonede(9) = emonto
            ElseIf emoneda = Monex1.ToString Then
                tmonede(10) = emonto
            ElseIf emoneda = Monex2.ToString Then
                tmonede(11) = emonto
            End If
        ElseIf ilo = 4 Then
            tmonede(12) = emonto
        Else
            If emoneda = Mone.ToString Then
                tmonede(3) = emonto
            ElseIf emoneda = Monex1.ToString Then
                tmonede(4) = emonto
            ElseIf emoneda = Monex2.ToString Then
                tmonede(5) = emonto
            End If
        End If
        Return AddFondoValor(esimbolo, tmonede(0), tmonede(1), tmonede(2), tmonede(3), tmonede(4), tmonede(5), tmonede(6), tmonede(7), tmonede(8),
                             tmonede(9), tmonede(10), tmonede(11), tmonede(12), describelo)
    End Function
    ''' <summary>
    ''' Undoes the state set when the entry panel opens: it hides the panel, sets the top row back
    ''' to 87 from the 182 used for the panel, and enables the toolbars and grids. It then clears
    ''' the fields and reloads the account and the unfiltered month (empty date argument).
    ''' </summary>
    Public Sub CerrarLasAqui()
        Paneladd.Visible = False
        tbl1.RowStyles.Item(0).Height = 87
        t1.Enabled = True : t2.Enabled = True : t3.Enabled = True : t4.Enabled = True : tladd.Enabled = True
        tlegreso.Enabled = True : tlcedit.Enabled = True
        tlpcuenta.Enabled = True : db1.Enabled = True
        db2.Enabled = True
        Add_clear()
        FindBank(Val(lblidcuenta.Text))
        AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text, "")

    End Sub
    ''' <summary>
    ''' Also resets lbltipoOpera.Tag, so an original sign kept from an earlier edit is not used in a
    ''' later update.
    ''' </summary>
    Sub Add_clear()
        cmbopera.Text = ""
        txtref.Text = ""
        txtmontobs.Text = ""
        lbltipoOpera.Text = "No Definido" : lbltipoOpera.Tag = ""
        date2.Focus()
    End Sub
    Private Sub btncanceladd_Click(sender As System.Object, e As System.EventArgs) Handles btncanceladd.Click
        CerrarLasAqui()
    End Sub
    Private Sub Txtref_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtref.TextChanged
        ' Only reacts to typing by the user; text set from code while another control has focus,
        ' as Add_clear does after a save, leaves the result message in lblfinal alone.
        If txtref.Focused = True Then
            informoquehago()
        End If
    End Sub
    Sub informoquehago()
        ' Only the first eight characters of the concept are shown in the status line.
        lblfinal.Text = "Preparando ( " + lbltipoOpera.Text + " - " + Strings.Left(cmbopera.Text, 8) + "  - Ref # " + txtref.Text + ") ..."
    End Sub
    Private Sub Tldelete_Click(sender As System.Object, e As System.EventArgs) Handles tldelete.Click
        ' Does nothing while cmdsalvar is enabled or no account is loaded.
        If cmdsalvar.Enabled = True Then Exit Sub
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        Dim xe As Int16 = 7
        xe = MsgBox("¿Desea Eliminar esta Cuenta " + txtnc.Text + ", " + txtbc.Text + "?", 36, "Eliminar Cuenta de " + txttitul.Text)
        If xe = 7 Then Exit Sub
        ' HrespA is reset first so that an approval left from an earlier Seguro call cannot allow
        ' this deletion.
        HrespA = False
        Seguro(72, "Eliminar Cuenta # " + txtnc.Text + ", " + txtbc.Text + " " + txttitul.Text)
        If HrespA = False Then Exit Sub

        Dim consultasql As String = "DELETE FROM banco where bid ='" & Val(lblidcuenta.Text) & "';"
        If CrearVarios(consultasql, 0) = True Then

            Dim naIni As Date = eformatTime(Main.LblFecaja.Text)
            Dim contador As Int16 = 0
            ' Deletes the .ban month files under RutaMain + EmpFolder + "Servicios\", named by
            ' account id plus month key. It starts at the cash date's month and steps back one
            ' month each pass; contador runs from 0 to 48, so 49 months are checked, and files
            ' that are not there are skipped.
            Do
                Dim emes As String = Strings.Left(Dev_Mes(naIni.Month), 3).ToUpper + "-" & naIni.Year
                Dim ArchivoBan As String = RutaMain.ToString + EmpFolder + "Servicios\" + lblidcuenta.Text + (emes) + ".ban"
                If My.Computer.FileSystem.FileExists(ArchivoBan) = True Then
                    My.Computer.FileSystem.DeleteFile(ArchivoBan)
                End If
                ' DateAdd's result is turned into a string and then converted back to Date when
                ' assigned to naIni.
                naIni = DateAndTime.DateAdd(DateInterval.Month, -1, naIni).ToString
                contador += 1
            Loop Until contador > 48
            BloqCta(False)
            Localclear()
            ListarBancos()
            Me.TabControl1.SelectTab(0)
            lbldatoscuenta.Text = ""
            db2.Rows.Clear()
            MsgBox("¡Cuenta Eliminada Satisfactoriamente!", 64, "Cuenta Eliminada")
            db1.Focus()
        Else
            MsgBox("¡Petición no realizada!", 64, "Error al Eliminar")
        End If
    End Sub
    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        MyBase.Dispose()
    End Sub
    Private Sub cmbopera_TextChanged(sender As System.Object, e As System.EventArgs) Handles cmbopera.TextChanged
        If cmbopera.Focused = True Then
            informoquehago()
        End If
    End Sub
    ''' <summary>
    ''' i 0 prints the account list from db1 and i 1 prints the conciliation of db2 for Lblmoving;
    ''' any other value prints nothing. Each branch passes parallel arrays with one entry per listed
    ''' column, and footer totals formatted by My_Formati with decTot.
    ''' </summary>
    Sub Imprimirtodos(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim ReportPrint As New OpcionPrint
        If i = 0 Then
            Dim caB() As Int32 = New Int32() {0, 1, 2, 3, 4, 5}
            Dim finS() As Int32 = New Int32() {150, 150, 100, 80, 150, 30}
            Dim iniS() As Int32 = New Int32() {20, 160, 160, 110, 90, 160}
            Dim RightS() As Int32 = New Int32() {0, 0, 1, 0, 0, 0}
            ' Footer cells line up with the columns above; the totals are from lbltotalcuentas and
            ' the account count is from lbltncuentas.
            Dim footS() As String = New String() {"", "Totales " + Mone.ToString, My_Formati(lbltotalcuentas.Text, decTot, 1), "Cuentas Registradas ", lbltncuentas.Text, 0}
            Dim FootSize() As Int32 = New Int32() {100, 200, 150, 180, 30, 160}
            ReportPrint.MadeReportPrinted(iNorma, db1, db1.RowCount - 1, "Listado de Cuentas Bancarias", "", 7, 8, True, caB, finS, iniS, RightS, footS, FootSize, 0, False)
        ElseIf i = 1 Then

            Dim dbcab() As Int32 = New Int32() {0, 1, 2, 3, 4, 5, 6}
            Dim dbfinS() As Int32 = New Int32() {100, 200, 100, 100, 100, 40, 100}
            Dim dbiniS() As Int32 = New Int32() {0, 80, 210, 110, 110, 110, 50}
            Dim dbRightS() As Int32 = New Int32() {0, 0, 0, 1, 1, 0, 1}
            Dim dbfootS() As String = New String() {"", "", "Totales " + Mone.ToString, My_Formati(lblp1.Text, decTot, 1), My_Formati(lblp2.Text, decTot, 1), "", My_Formati(lblp3.Text, decTot, 1)}
            Dim dbFootSize() As Int32 = New Int32() {50, 100, 210, 150, 110, 110, 50}
            ReportPrint.MadeReportPrinted(iNorma, db2, db2.RowCount - 1, "Conciliación Bancaria " + Lblmoving.Text, lbldatoscuenta.Text, 7, 8, True, dbcab, dbfinS, dbiniS, dbRightS, dbfootS, dbFootSize, 0, False)
        End If
    End Sub
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Imprimirtodos(1, True)
    End Sub
    Private Sub ImprmirHistoricoDeCuentasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImprmirHistoricoDeCuentasToolStripMenuItem.Click
        ' An empty grid gives no report.
        If db1.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(0, True)
    End Sub
    Private Sub ExportarHistoricoDeCuentasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportarHistoricoDeCuentasToolStripMenuItem.Click
        If db1.Rows.Count = 0 Then Exit Sub
        Dim SelectorArchivo As New SaveFileDialog()
        SelectorArchivo.Title = "Exportar Listado de Cuentas Existentes"
        ' The filter offers .csv and .txt, but ExportarReporteS is always given vbTab as the
        ' separator, so both choices are written tab-delimited.
        SelectorArchivo.Filter = "Archivo de Excel (*.csv) |*.csv| " _
     + "Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If SelectorArchivo.ShowDialog() = DialogResult.OK Then
                ' The footer row is built from the form's labels with tabs so each value falls
                ' under its column.
                If ExportarReporteS(db1, "Listado de Cuentas Bancarias", SelectorArchivo.FileName, Label2.Text + vbTab + vbTab + lbltotalcuentas.Text + vbTab + Label1.Text + vbTab + lbltncuentas.Text, vbTab, False) = True Then
                    MsgBox("¡Exportado satisfactoriamente!", 64, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", 48, "No Encontrado")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        If db2.Rows.Count = 0 Then Exit Sub
        Dim SelectorArchivo As New SaveFileDialog()
        SelectorArchivo.Title = "Exportar Conciliación de Cuenta " + Lblmoving.Text
        SelectorArchivo.Filter = "Archivo de Excel (*.csv) |*.csv| " _
     + "Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If SelectorArchivo.ShowDialog() = DialogResult.OK Then
                ' Totals lblp1, lblp2 and lblp3 are padded with tabs so they sit under their grid
                ' columns in the exported file.
                If ExportarReporteS(db2, "Conciliación Bancaria " + Lblmoving.Text + " " + lbldatoscuenta.Text, SelectorArchivo.FileName, "Totales " + Mone.ToString + vbTab + vbTab + vbTab + lblp1.Text + vbTab + lblp2.Text + vbTab + vbTab + lblp3.Text, vbTab, False) = True Then
                    MsgBox("¡Exportado satisfactoriamente!", 64, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", 48, "No Encontrado")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Bancos_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        db1.Focus()
    End Sub
    Private Sub Txtnc_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnc.KeyPress
        ' Enter moves focus through the account fields in order: number, bank, type, holder,
        ' currency, notes, then available balance.
        If e.KeyChar = Chr(13) Then txtbc.Focus()
    End Sub
    Private Sub Txtbc_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtbc.KeyPress
        If e.KeyChar = Chr(13) Then txttipo.Focus()
    End Sub

    Private Sub Txttipo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txttipo.KeyPress
        If e.KeyChar = Chr(13) Then txttitul.Focus()
    End Sub
    Private Sub Txttitul_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txttitul.KeyPress
        If e.KeyChar = Chr(13) Then cmbmoneda.Focus()
    End Sub
    Private Sub cmbmoneda_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbmoneda.KeyPress
        If e.KeyChar = Chr(13) Then txtobserva.Focus()
    End Sub
    Private Sub Txtobserva_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtobserva.KeyPress

        If e.KeyChar = Chr(13) Then txtdisponible.Focus()
    End Sub
    Private Sub Txtdisponible_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdisponible.KeyPress
        ' Either separator key is first mapped through Cambiadecimales. After that only backspace,
        ' Enter, separators and digits pass, and any other key becomes Chr(0), which drops it.
        ' Enter then moves focus to ToolStrip2.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case "0" To "9"
            Case Else : e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then ToolStrip2.Focus()
    End Sub
    Private Sub db1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles db1.CellContentClick

    End Sub
    Private Sub cmbopera_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbopera.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Opens the entry panel in charge mode as a new entry: it disables the toolbars and grids,
    ''' loads the concepts for "Egreso (-)", sets Isedit to 0, defaults the date to the cash date
    ''' and enlarges the top row to show the panel.
    ''' </summary>
    Private Sub Tlremove_Click(sender As System.Object, e As System.EventArgs) Handles tlegreso.Click
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        Paneladd.Visible = True : Paneladd.Top = 62 : Paneladd.Left = 4 : t1.Enabled = False : t2.Enabled = False : t3.Enabled = False : t4.Enabled = False : tladd.Enabled = False
        tlegreso.Enabled = False
        tleditc.Enabled = False
        tlcremove.Enabled = False : tlcedit.Enabled = False
        tlpcuenta.Enabled = False : db1.Enabled = False
        db2.Enabled = False
        lbltipoOpera.Text = "Egreso (-)"
        listarTRans(lbltipoOpera.Text)
        Isedit = 0 : date2.Value = Main.LblFecaja.Text
        tbl1.RowStyles.Item(0).Height = 182
        date2.Focus()
    End Sub
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles TlUpdateCta.Click
        ' Reloads the loaded account's details unless editing is in progress or no account is
        ' selected.
        If cmdsalvar.Enabled = True Then Exit Sub
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        FindBank(Val(lblidcuenta.Text))
    End Sub
    Private Sub cmbfrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbfrom.KeyPress
        If e.KeyChar = Chr(13) Then txtmontobs.Focus()
    End Sub
    ''' <summary>
    ''' Closes the filter panel, enables its toolbar items again, clears Filtrandof and restores the
    ''' row height.
    ''' </summary>
    Private Sub Button2_Click_1(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        pnlfiltro.Visible = False
        ActiOrNOt(True)
        Filtrandof = False
        tbl1.RowStyles.Item(0).Height = 87
    End Sub
    Private Sub ToolStripDropDownButton3_Click(sender As System.Object, e As System.EventArgs) Handles tlfitro.Click
        Label15.Text = "Seleccione la fecha a buscar"
        ' Opens the filter panel over the grid and disables the toolbar items that ActiOrNOt
        ' controls while filtering.
        pnlfiltro.Visible = True : pnlfiltro.Top = 62 : pnlfiltro.Left = 4
        ActiOrNOt(False)
        Filtrandof = True : tbl1.RowStyles.Item(0).Height = 127
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim na As Date = datefiltro.Value
        Dim emes As String = Strings.Left(Dev_Mes(na.Month), 3).ToUpper + "-" & na.Year
        ' FechaBuscar is built as dd/MM/yyyy; 5 March 2024 gives "05/03/2024". Only dates in the
        ' reconciled month are accepted, and the date is passed to AbrirMovBanks where
        ' CerrarLasAqui passes an empty string.
        Dim FechaBuscar As String = Format(na.Day, "00") + "/" + Format(na.Month, "00") + "/" & na.Year
        If Lblmoving.Text <> emes Then
            MsgBox("El mes y año de consulta es diferente al mes en conciliación", 64, "Valores incorrectos") : Exit Sub

        End If
        Label15.Text = "Buscando la fecha " + FechaBuscar
        AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text, FechaBuscar)
    End Sub
    ''' <summary>
    ''' True enables and False disables the same set of toolbar items, so the filter panel's open
    ''' and close calls mirror each other.
    ''' </summary>
    Sub ActiOrNOt(ByVal falsep As Boolean)
        t1.Enabled = falsep : t2.Enabled = falsep : t3.Enabled = falsep : t4.Enabled = falsep
        tlfitro.Enabled = falsep
        tlcedit.Enabled = falsep : tladd.Enabled = falsep : tlegreso.Enabled = falsep
    End Sub
    Private Sub tlexit_Click(sender As System.Object, e As System.EventArgs) Handles tlexit.Click
        Me.SalirToolStripMenuItem.PerformClick()
    End Sub
    Private Sub cmbmoneda_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbmoneda.SelectedIndexChanged
        ' Only a choice made by the user relabels the balance caption; changes from code are
        ' ignored.
        If cmbmoneda.Focused = False Then Exit Sub
        Label25.Text = "Saldo Actual " + cmbmoneda.Text
    End Sub
    Private Sub cmbfrom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbfrom.SelectedIndexChanged
        If cmbfrom.Focused = False Then Exit Sub
        ' A user change of source resets the three lblxy values to 0.
        lblxy1.Text = 0 : lblxy2.Text = 0 : lblxy3.Text = 0
    End Sub
    Private Sub TabPage1_Enter(sender As Object, e As System.EventArgs) Handles TabPage1.Enter
        ' dondeEstoy records the active tab for the refresh button: 0 for TabPage1, 1 for TabPage2
        ' and TabPage4, 2 for TabPage5.
        dondeEstoy = 0
    End Sub

    Private Sub TabPage2_Enter(sender As Object, e As System.EventArgs) Handles TabPage2.Enter
        dondeEstoy = 1
    End Sub
    Private Sub TabPage4_Enter(sender As Object, e As System.EventArgs) Handles TabPage4.Enter
        dondeEstoy = 1
    End Sub
    Private Sub TabPage5_Enter(sender As Object, e As System.EventArgs) Handles TabPage5.Enter
        dondeEstoy = 2
    End Sub
    ''' <summary>
    ''' Refresh depends on dondeEstoy: 2 reloads the unfiltered month, 1 reloads the account details
    ''' through TlUpdateCta, and anything else relists the accounts. Nothing happens while cmdsalvar
    ''' is enabled.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton4.Click
        If cmdsalvar.Enabled = True Then Exit Sub
        If dondeEstoy = 2 Then Call AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text, "") : Exit Sub
        If dondeEstoy = 1 Then TlUpdateCta.PerformClick() : Exit Sub
        ListarBancos()
    End Sub
End Class
