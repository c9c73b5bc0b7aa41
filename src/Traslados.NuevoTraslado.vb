' Builds and drives stock transfers between locations or to branches on this form. The export
' handler reads each listed transfer's support file and flattens its lines into a 42-column grid
' for ExportarReporteS. NuevoTraslado and cmdcl_Click bracket a transfer's life: NstatodTRaslado
' is set to 1 when one starts and back to 0 on cancel, and the YoSoy autosave is reopened on start
' and cleared on cancel. EsunTRasladoASucursaloNo reapplies the local-or-branch layout, both from
' NuevoTraslado and after a pending autosave is restored. The remaining handlers set the branch
' connection mode, test a branch, import a four-column file and print the result list.
Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    Private Sub ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarListadoYContenidoDeCadaAjusteToolStripMenuItem.Click
        If db1.RowCount < 1 Then Exit Sub
        ' The export table is built in memory and never shown; it exists only to hand
        ' ExportarReporteS a grid with fixed headers. The first 37 columns hold one product line,
        ' and the last five (Fecha to Extras) repeat values from the transfer row in db1.
        Dim tmpt As New DataGridView
        tmpt.Columns.Clear()
        ' The integer passed as the column name is converted to a string, so the columns are named
        ' "0" to "41" and are filled by position in Rows.Add.
        tmpt.Columns.Add(0, "Codigo")
        tmpt.Columns.Add(1, "Descripción")
        tmpt.Columns.Add(2, "Cantidad")
        tmpt.Columns.Add(3, "Costo FCT * ")
        tmpt.Columns.Add(4, "Costo Full * ")
        ' The Mone currency text is appended to the three money-total headers, so those headers
        ' change with the current currency.
        tmpt.Columns.Add(5, "Total Costos " & Mone.ToString)
        tmpt.Columns.Add(6, "Origen")
        tmpt.Columns.Add(7, "Destino")
        tmpt.Columns.Add(8, "Referencia")
        tmpt.Columns.Add(9, "Tipo Unidad")
        tmpt.Columns.Add(10, "Serial")
        tmpt.Columns.Add(11, "Listado")
        tmpt.Columns.Add(12, "Lote")
        tmpt.Columns.Add(13, "F.Lote")
        tmpt.Columns.Add(14, "T")
        tmpt.Columns.Add(15, "C")
        tmpt.Columns.Add(16, "tipo")
        tmpt.Columns.Add(17, "Ex. Anterior")
        tmpt.Columns.Add(18, "Ex. Actual")
        tmpt.Columns.Add(19, "Costo Ex. Anterior " & Mone.ToString)
        tmpt.Columns.Add(20, "Costo Ex. Actual " & Mone.ToString)
        tmpt.Columns.Add(21, "Moneda")
        tmpt.Columns.Add(22, "% Costos D %")
        tmpt.Columns.Add(23, "% Costos I %")
        tmpt.Columns.Add(24, "Precio 1")
        tmpt.Columns.Add(25, "% Gan 1")
        tmpt.Columns.Add(26, "Precio 2")
        tmpt.Columns.Add(27, "% Gan 2")
        tmpt.Columns.Add(28, "Precio 3")
        tmpt.Columns.Add(29, "% Gan 3")
        tmpt.Columns.Add(30, "Precio 4")
        tmpt.Columns.Add(31, "% Gan 4")
        tmpt.Columns.Add(32, "Precio 5")
        tmpt.Columns.Add(33, "% Gan 5")
        tmpt.Columns.Add(34, "Akey")
        tmpt.Columns.Add(35, "Departamento")
        tmpt.Columns.Add(36, "Sub Departamento")
        tmpt.Columns.Add(37, "Fecha")
        tmpt.Columns.Add(38, "Documento")
        tmpt.Columns.Add(39, "Responsable")
        tmpt.Columns.Add(40, "Concepto")
        tmpt.Columns.Add(41, "Extras")
        tmpt.Rows.Clear()
        Dim i As Integer
        Dim fals As Integer
        For i = 0 To db1.RowCount - 1
            ' The support file is located per transfer from column 1 of db1 through Val. For
            ' example, a cell holding "0042" gives Val 42 and the file "Tr42.dat" under the
            ' company's Cuentas folder.
            Dim directorio As String = RutaMain.ToString & EmpFolder & "Cuentas\" & "Tr" & Val(db1.Item(1, i).Value) & ".dat"
            Dim encontrado = False
            ' Holds the five transfer-level values in the order of the last five headers. lista(2)
            ' comes from column 4, lista(3) from column 6, and lista(4) joins columns 2 and 3 with
            ' a space.
            Dim lista(4) As String
            lista(0) = db1.Item(0, i).Value
            lista(1) = db1.Item(1, i).Value
            lista(2) = db1.Item(4, i).Value
            lista(3) = db1.Item(6, i).Value
            lista(4) = db1.Item(2, i).Value & " " & db1.Item(3, i).Value
            ' A missing file leaves encontrado False, so the transfer is counted in fals and gets
            ' a placeholder row below.
            If My.Computer.FileSystem.FileExists(directorio) Then
                FileOpen(1, directorio, OpenMode.Input, OpenAccess.Default)
                Try
                    Do While Not EOF(1)
                        Dim linedata As New System.Text.StringBuilder
                        linedata.Length = 0
                        ' Thirty tabs are appended before splitting, so short lines still yield
                        ' fields at the higher indices. For example, a line with 10 fields becomes
                        ' 40 fields, and DC(34) and DC(36) then read as empty strings instead of
                        ' failing.
                        linedata.Append(LineInput(1) & Strings.StrDup(30, vbTab))
                        Dim DC() = Strings.Split(linedata.ToString, vbTab)
                        ' Empty values in fields 20 and 21 become "0", so both branches below copy
                        ' a number rather than a blank.
                        If DC(20) = "" Then DC(20) = "0"
                        If DC(21) = "" Then DC(21) = "0"
                        Dim elementos(37) As String
                        elementos(0) = DC(0)
                        elementos(1) = DC(1)
                        Dim Tdt = False
                        ' A "Y" in field 34 marks a line that already follows the 37-column export
                        ' layout, so it is copied field by field. Any other line is remapped.
                        If DC(34) = "Y" Then
                            Tdt = True
                        End If
                        If Tdt Then
                            elementos(2) = DC(2)
                            elementos(3) = DC(3)
                            elementos(4) = DC(4)
                            elementos(5) = DC(5)
                            elementos(6) = DC(6)
                            elementos(7) = DC(7)
                            elementos(8) = DC(8)
                            elementos(9) = DC(9)
                            ' Val turns the serial field into a number. Text without leading
                            ' digits becomes 0.
                            elementos(10) = Val(DC(10))
                            elementos(11) = DC(11)
                            elementos(12) = DC(12)
                            elementos(13) = DC(13)
                            elementos(14) = DC(14)
                            elementos(15) = DC(15)
                            elementos(16) = DC(16)
                            elementos(17) = DC(17)
                            elementos(18) = DC(18)
                            elementos(19) = DC(19)
                            elementos(20) = DC(20)
                            elementos(21) = DC(21)
                            elementos(22) = DC(22)
                            elementos(23) = DC(23)
                            elementos(24) = DC(24)
                            elementos(25) = DC(25)
                            elementos(26) = DC(26)
                            elementos(27) = DC(27)
                            elementos(28) = DC(28)
                            elementos(29) = DC(29)
                            elementos(30) = DC(30)
                            elementos(31) = DC(31)
                            elementos(32) = DC(32)
                            elementos(33) = DC(33)
                            elementos(34) = DC(34)
                            elementos(35) = DC(35)
                            elementos(36) = DC(36)
                        Else
                            If DC(21) = "" Then DC(21) = "99"
                            ' Lines without the "Y" flag are remapped by position. The quantity
                            ' column takes field 6, the two cost columns are 0, columns 5 to 7
                            ' take fields 3 to 5, and the reference is blank.
                            elementos(2) = DC(6)
                            elementos(3) = 0
                            elementos(4) = 0
                            elementos(5) = DC(3)
                            elementos(6) = DC(4)
                            elementos(7) = DC(5)
                            elementos(8) = ""
                            elementos(9) = DC(9)
                            elementos(10) = Val(DC(10))
                            elementos(11) = DC(11)
                            elementos(12) = DC(12)
                            elementos(13) = DC(13)
                            elementos(14) = DC(14)
                            elementos(15) = DC(15)
                            elementos(16) = DC(16)
                            elementos(17) = DC(17)
                            elementos(18) = DC(18)
                            elementos(19) = DC(19)
                            elementos(20) = DC(20)
                            elementos(21) = DC(21)
                            ' Cost percentages, prices and profit margins are not taken from these
                            ' lines, so all twelve are written as 0.
                            elementos(22) = 0
                            elementos(23) = 0
                            elementos(24) = 0
                            elementos(25) = 0
                            elementos(26) = 0
                            elementos(27) = 0
                            elementos(28) = 0
                            elementos(29) = 0
                            elementos(30) = 0
                            elementos(31) = 0
                            elementos(32) = 0
                            elementos(33) = 0
                            ' An "x" in the Akey column, with blank department and sub-department,
                            ' separates remapped lines from ones copied with their own "Y" flag.
                            elementos(34) = "x"
                            elementos(35) = ""
                            elementos(36) = ""
                        End If
                        ' Adds 37 product values plus the 5 transfer values, 42 in total, matching
                        ' the column count built above.
                        tmpt.Rows.Add(elementos(0), elementos(1), elementos(2), elementos(3), elementos(4), elementos(5), elementos(6), elementos(7), elementos(8), elementos(9), elementos(10), elementos(11), elementos(12), elementos(13), elementos(14), elementos(15), elementos(16), elementos(17), elementos(18), elementos(19), elementos(20), elementos(21), elementos(22), elementos(23), elementos(24), elementos(25), elementos(26), elementos(27), elementos(28), elementos(29), elementos(30), elementos(31), elementos(32), elementos(33), elementos(34), elementos(35), elementos(36), lista(0), lista(1), lista(2), lista(3), lista(4))

                    Loop
                    ' The file handle is fixed at 1, so it is closed before the next transfer
                    ' reuses the same number.
                    FileClose(1)
                    encontrado = True
                Catch ex As Exception
                    FileClose(1)
                    encontrado = False
                End Try
            End If
            If encontrado = False Then
                fals += 1
                ' The placeholder row fills only the first two columns and names the transfer by
                ' db1 columns 0 to 3.
                tmpt.Rows.Add("**!", "No se encontró el soporte " & db1.Item(0, i).Value & "-" & db1.Item(1, i).Value & "-" & db1.Item(2, i).Value & "-" & db1.Item(3, i).Value)
            End If
        Next
        ' One missing support is enough to cancel the whole export; no partial file is written. An
        ' empty table also blocks the export, which happens when every support file exists but has
        ' no lines.
        If tmpt.Rows.Count = 0 Or fals > 0 Then
            MsgBox("¡No se pudo encontrar toda la información relacionada con el Traslado!" & vbCrLf & "Faltaron " & fals & " Soportes de Documentos", MsgBoxStyle.Exclamation, "Error de Soporte de Archivos")
        Else
            Dim Guardar As New SaveFileDialog
            Guardar.Title = "Exportar Listado de Traslados con sus soportes"
            Guardar.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
            Try
                If Guardar.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The report title includes LblOpciones text. Tab is passed as the separator
                    ' whichever filter the user chose.
                    If ExportarReporteS(tmpt, "Listado de Traslados y sus Productos Incluidos (" & LblOpciones.Text & ")", Guardar.FileName, "", vbTab, True) Then
                        MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                    Else
                        MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub


    Private Sub cmdcl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcl.Click
        Dim cuestion As Short = MsgBox("¿Desea cancelar el proceso actual?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "¡Cancelar proceso!")
        ' MsgBox returns 7 for No, so answering No leaves the transfer untouched.
        If cuestion = 7 Then Exit Sub

        ' Unlocks the controls that NuevoTraslado locked with AutoprotecT(True).
        AutoprotecT(False)
        Dim i As Integer
        For i = 0 To DbTrasl.Rows.Count - 1
            ' Comparing the trimmed text to Nothing is also True for an empty string in VB, so
            ' only rows with serial text in column 11 are passed to devolverSeriales, along with
            ' their code from column 0.
            If SerIn = True And Trim(DbTrasl.Item(11, i).Value) <> Nothing Then
                devolverSeriales(Trim(DbTrasl.Item(11, i).Value), DbTrasl.Item(0, i).Value)
            End If
        Next
        LimpiarDatosTRaslado()
        TabControl1.SelectTab(0)
        ' Resets the history range to start at the date shown on Main, then reloads the history
        ' with the "MES ACTUAL" period.
        date1.Value = Main.LblFecaja.Text
        cmbmoving.Text = "MES ACTUAL"
        CargarTrasLadosHistorico(date1.Value, date2.Value, cmbmoving.Text, False)
        Suma_trasladoPrepara()
        Suma_trasladoOK()
        ' Returning to 0 lets NuevoTraslado pass its guard and start a new transfer.
        NstatodTRaslado = 0
        cmdnewtr.Enabled = True
        cmdsaves.Enabled = False
        tlkill2.Enabled = False
        LimpiarTraslados()
        ' Uses the same YoSoy key that NuevoTraslado passes to AbrirAutoguardado, so cancelling
        ' acts on this station's saved pending transfer.
        Killguardado(YoSoy)
    End Sub

    Private Sub TrasladoLocalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrasladoLocalToolStripMenuItem.Click

        NuevoTraslado(0)
    End Sub
    ''' <summary>
    ''' Nambito 0 starts a local transfer and 1 starts a transfer to a branch. It is stored in
    ''' NtipodeTraslado for later layout and saving.
    ''' </summary>
    Public Sub NuevoTraslado(ByVal Nambito As Integer)
        ' A value of 1 means a transfer is already being prepared, so a second start is ignored.
        If NstatodTRaslado = 1 Then Exit Sub
        Main.UpdateHeres()
        Dim Ext_TRaslado = "Traslado Local"
        LblFinalDestino.Text = Ext_TRaslado
        NtipodeTraslado = Nambito
        Label23.Text = Ext_TRaslado
        LimpiarDatosSucursal()
        If Nambito = 1 Then
            Ext_TRaslado = "Traslado a Sucursal"
            Label23.Text = Ext_TRaslado
        End If
        Label157.Text = Label23.Text
        LblMore.Text = ""
        LblMore1.Text = ""
        Seguro(12, Ext_TRaslado)
        ' When HrespA is False after Seguro, the method stops before any state changes. The labels
        ' set above stay, but NstatodTRaslado and the buttons are left alone.
        If HrespA = False Then Exit Sub
        ImageResultadoCosas(False)
        AutoprotecT(True)
        LimpiarDatosTRaslado()
        If Nambito = 1 Then
            TabPage4.Text = "Datos de Sucursal a trasladar"
            Panel8.Visible = True
            ToolStrip4.Visible = True
            Tladdsuc.Enabled = True
            AddSucData()
            ' The branch number appears in the destination label only after AddSucData has run.
            LblFinalDestino.Text = "Traslado a Sucursal " & Val(n1.Text)
        End If
        TabControl1.SelectTab(1)
        TabControl2.SelectTab(0)

        txtemisor.Focus()
        txtfirmatraslados.Text = UsuarioEnMemoriaTemporal
        txtfecha.Text = Trim(Main.LblFecaja.Text)
        LlenarListas()
        tlkill2.Enabled = False
        cmdnewtr.Enabled = False
        cmdsaves.Enabled = False
        DbTrasl.ForeColor = Color.Black
        ' Marked as in progress before the autosave check, so a restored transfer is protected by
        ' the same guard.
        NstatodTRaslado = 1

        ' Restoring a pending transfer only locks the product list and enables processing when the
        ' restored grid has rows. The layout is then rebuilt from NtipodeTraslado as it stands
        ' after the restore.
        If AbrirAutoguardado(YoSoy) Then
            MsgBox("¡Existe un " & Ext_TRaslado & " Pendiente sin Procesar en este Equipo!" & vbCrLf & "¡Se abrirá el Traslado Pendiente!", MsgBoxStyle.Information, "Traslado de Productos en Proceso")
            If DbTrasl.Rows.Count > 0 Then
                GuardarDatosLista(YoSoy)
                AutoprotecT(False)
                LockProdtr(True)
                tlkill2.Enabled = True
                cmdpr.Enabled = True
                cmdcl.Enabled = True
                cmdsaves.Enabled = True
                EsunTRasladoASucursaloNo(NtipodeTraslado, Val(n1.Text))
                TxtBuscartraslado.Focus()
            End If
        End If
        ' Totals and completeness checks run on both paths, the empty new transfer and the
        ' restored one.
        Suma_trasladoPrepara()
        Suma_trasladoOK()
        Checkfully()
    End Sub
    ''' <summary>
    ''' Niu 1 selects the branch layout and any other value leaves the local one. The label shows
    ''' the branch number only when Idsucursal is above 0 and TraerDatosSucursal returns True. For
    ''' example, branch 3 found gives "Traslado a Sucursal 3", and a failed lookup leaves "Traslado
    ''' a Sucursal".
    ''' </summary>
    Public Sub EsunTRasladoASucursaloNo(ByVal Niu As Short, ByVal Idsucursal As Integer)
        Dim Ext_TRaslado = "Traslado Local"
        LblFinalDestino.Text = Ext_TRaslado
        LimpiarDatosSucursal()
        If Niu = 1 Then
            Ext_TRaslado = "Traslado a Sucursal"
            TabPage4.Text = "Datos de Sucursal a trasladar"
            Panel8.Visible = True
            ToolStrip4.Visible = True
            LblFinalDestino.Text = "Traslado a Sucursal"
            If Idsucursal > 0 Then
                If TraerDatosSucursal(Idsucursal) Then
                    LblFinalDestino.Text = "Traslado a Sucursal " & Val(Idsucursal)
                End If
            End If

        End If
        Label23.Text = Ext_TRaslado
        Label157.Text = Label23.Text
    End Sub
    Private Sub TrasladoASucursalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrasladoASucursalesToolStripMenuItem.Click

        NuevoTraslado(1)
    End Sub

    Private Sub EnLineaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnLineaToolStripMenuItem.Click
        ' Tltest compares this exact text, so the wording must match there.
        LblModoSuc.Text = "En Linea"

    End Sub

    Private Sub SinConexiónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SinConexiónToolStripMenuItem.Click
        LblModoSuc.Text = "Sin Conexión"
    End Sub

    Private Sub Tltest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tltest.Click
        If LblModoSuc.Text <> "En Linea" Then
            MsgBox("¡No se puede probar en la modalidad <Sin Conexión>!", MsgBoxStyle.Exclamation, "Modalidad Sin Conexión")
            Exit Sub
        End If
        If n1.Text = 0 Then
            MsgBox("¡No hay una sucursal seleccionada!", MsgBoxStyle.Exclamation, "No ha seleccioando la sucursal")
            Exit Sub
        Else
            ' The database name is trimmed and lowercased before use. A result of Nothing or an
            ' empty string counts as no connection, and any other value is shown as the branch
            ' address.
            Dim tM = VerificarSucursal(LblIpaddersuc.Text, UserD3xDRoot, PassD3xDRoot, Trim(LblDatabasenamesuc.Text.ToLower))
            If tM <> Nothing Then
                MsgBox("¡Sucursal verificada satisfactoriamente!" & vbCrLf & "Direccion Sucursal: " & tM, MsgBoxStyle.Information, "Sucursal OK")
            Else
                MsgBox("¡No hay comunicación con la Sucursal!", MsgBoxStyle.Exclamation, "Sucursal  - Sin Conexión")
            End If
        End If
    End Sub

    Private Sub Tlimportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlimportar.Click
        ' All three checks run, so error1 counts every missing field. lblactivo keeps the message
        ' of the last failing check: with emisor and receptor both empty, error1 is 2 and the
        ' receptor message is shown.
        Dim error1 As Short = 0
        If txtemisor.Text = "" Then
            lblactivo.Text = "Falta el nombre del Emisor responsable del traslado"

            error1 += 1
        End If
        If cmbmotivotr.Text = "" Then
            lblactivo.Text = "Falta el motivo del traslado"
            error1 += 1
        End If
        If txtreceptor.Text = "" Then
            lblactivo.Text = "Falta el nombre del Receptor responsable de recibir el traslado"
            error1 += 1
        End If
        If error1 > 0 Then
            MsgBox("¡Faltan parametros vitales por definir antes de intentar una Importación de Archivo de Traslados!", MsgBoxStyle.Exclamation, "Datos imcompletos")
        Else
            MsgBox("¡Esta opción permite preparar un trasldado desde un archivo de cuatro (4) Columnas: Código, Cantidad, Ubicación Origen, Ubicación destino!", MsgBoxStyle.Information, "Traslado de productos mediante archivo parametrizado")
            Dim Dia As New OpenFileDialog
            Dia.Title = "Abrir Archivo de datos a Traslado de 4 columnas"
            Dia.Filter = "CSV (Archivo CSV) |*.csv|Archivos de texto delimitado por tabulaciones .TXT |*.txt"
            Try
                If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' No message is shown when AbrirArchivo returns False. Exceptions from the
                    ' dialog or the import are caught and their text is displayed.
                    If AbrirArchivo(Dia.FileName) Then
                        MsgBox("¡Se Importó un listado de Traslado Satisfactoriamente!", MsgBoxStyle.Exclamation, "Listado satisfactorio")
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub ImprimirListadoDeProductosTrasladosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirListadoDeProductosTrasladosToolStripMenuItem.Click
        ' Printing is skipped when the result grid has no rows.
        If DbResultadoTR.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(3, True)
    End Sub

End Class
