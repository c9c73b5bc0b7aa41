' Runs a product transfer from the grid of pending items, either to another branch or locally, and
' also drives the history filter and the export tools of the transfer form. The process button
' checks serials, branch data and stock, takes a transfer number, and applies the transfer through
' the remote or the local routine. If at least one product moved, it saves the result grid to a
' file and inserts a header row into the traslado table; if none moved, it hands the number back.
' The period combo sets the date pickers and the label that describes the query, and the refresh
' button reloads the history with those values. Export writes whichever grid the current tab
' shows, and the search box and quantity field feed items into the pending list.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Procesar traslado"
    'Procesar traslado
    Private Sub cmdpr_Click(sender As Object, e As EventArgs) Handles cmdpr.Click
        ' With an empty pending grid there is nothing to validate or number, so the click does
        ' nothing.
        If DbTrasl.Rows.Count = 0 Then Exit Sub
        ' comprobar_serialesT returning True means some serials are missing, so True stops the
        ' process here.
        If comprobar_serialesT(DbTrasl) Then
            MsgBox("¡Debe especificar los seriales de los productos correspondientes!", MsgBoxStyle.Exclamation, "Faltan seriales")
            Exit Sub
        End If
        Dim IdResponce As Short
        IdResponce = MsgBox("¿Desea ejecutar este " & LblFinalDestino.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Trasladar productos")
        If IdResponce = vbNo Then Exit Sub
        Main.UpdateHeres()
        MsgBox("Importante: Si el producto a trasladar no tiene existencias al momento del traslado no se ejecutará el traslado de ese producto en específico!", MsgBoxStyle.Exclamation, "Traslados sin existencia pueden dar error")
        ' "//" is later used to join the receiver and the branch name in the stored signature
        ' field, so it is replaced in the receiver text to keep that separator unique.
        txtreceptor.Text = Replace(txtreceptor.Text, "//", "-")
        'para traslados remotos
        If NtipodeTraslado = 1 Then 'Si es Traslado HACIA OTRA SUCURSAL
            ' An empty IP label means no branch has been chosen, so the user is sent to tab 1 to
            ' pick one.
            If LblIpaddersuc.Text = "" Then
                MsgBox("¡Faltan los datos de la Sucursal!", MsgBoxStyle.Exclamation, "Traslados")
                TabControl1.SelectTab(1)
                Exit Sub
            End If
            ' Any mode other than "En Linea" needs an extra confirmation before continuing.
            If LblModoSuc.Text <> "En Linea" Then
                IdResponce = MsgBox("¿Esta seguro de realizar un " & LblFinalDestino.Text & " en la modalidad <Sin Conexión>", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Modalidad detectada Sin Conexión")
                If IdResponce = vbNo Then Exit Sub
            End If
            If VerificarEtapa3() = False Then
                MsgBox("¡Fallo al verificar productos localmente", MsgBoxStyle.Exclamation, "Error en validación")
                Exit Sub
            End If
        Else
            ' para Traslados locales
            If VerificarEtapa2() = False Then
                MsgBox("¡Fallo al verificar productos localmente", MsgBoxStyle.Exclamation, "Error en validación")
                Exit Sub
            End If
        End If
        ' The number from the "l" counter is taken before applying, so the apply routines can
        ' receive it as an argument.
        Dim NumTraslado As Integer = AumentarNumbers("l"c)
        Dim NumError As Integer = 0
        If NtipodeTraslado = 1 Then
            ' The returned value is the count of products actually moved, not an error count; the
            ' messages below show it that way, and 0 means nothing moved.
            NumError = AplicarTrasladoRemotoX(NumTraslado)
        Else
            NumError = AplicarTrasladosLocalX(NumTraslado)
        End If
        If NumError = 0 Then
            ' No header row is written for this run, so the number taken above is released through
            ' the same "l" counter.
            DisminuirNumbers("l"c)
            MsgBox("¡No se pudo Trasladar ningún Producto por Errores en traslado", MsgBoxStyle.Exclamation, "Errores al " & LblFinalDestino.Text)
            LblNroTrasladoOK.Text = ""
        Else
            ' The result grid is stored under the company folder's Cuentas subfolder, named after
            ' the number; for transfer 125 the file is Tr125.dat.
            GuardarDatosGrid(DbResultadoTR, RutaMain.ToString & EmpFolder & "Cuentas\" & "Tr" & NumTraslado & ".dat")
            Dim Preposi As String = "TRLO"
            Dim PrepoSuc As String = ""
            ' Branch transfers get type TSUC and a receiver like "Receiver//BranchName"; local
            ' ones get TRLO and the receiver as typed.
            If NtipodeTraslado = 1 Then Preposi = "TSUC" : PrepoSuc = "//" & LxtNombresucursal.Text
            ' The receiver goes into trfirma, bultos into trestado, YoSoy into trequipo, the
            ' signature box into trvacio and transport into trtrasnp; total, count and trst are
            ' sent as 0. CDbl on the two labels throws if their text is not numeric, and the
            ' Boolean result is not checked.
            CrearTrasladoNuevo(NumTraslado, txtfecha.Text, Preposi, cmbmotivotr.Text, txtextrastr.Text, txtemisor.Text, txtreceptor.Text & PrepoSuc, "Origen Local", "Multiples destinos", txtdeparttr.Text, CDbl(LblCantidades.Text), CDbl(LblCostostrasladar.Text), 0.0R, 0.0R, txtbultosttr.Text, YoSoy, txtfirmatraslados.Text, txttransporttr.Text, txtpesotr.Text, 0)
            ' Rows still in DbTrasl are counted as not transferred (see the total in the partial
            ' message), so an empty grid means every product moved.
            If DbTrasl.RowCount = 0 Then
                ' Killguardado is called with both the empty key and YoSoy, the key
                ' GuardarDatosLista uses in the partial case, before the form is reset for a new
                ' transfer.
                Killguardado("")
                Killguardado(YoSoy)
                MsgBox("¡" & LblFinalDestino.Text.ToUpper & ", Realizado por " & NumError & " Productos satisfactoriamente sin Errores!", MsgBoxStyle.Information, LblFinalDestino.Text & " Satisfactoriamente")
                If chkorden.CheckState = CheckState.Checked Then ImprimirOrdenes(0)
                LimpiarDatosTRaslado()
                AutoprotecT(False)
                cmdnewtr.Enabled = True
                LimpiarDatosSucursal()
                LimpiarTraslados()
                cmdsaves.Enabled = False
                tlkill2.Enabled = False
            Else
                ' The total is moved plus remaining; with 8 moved and 2 left the text reads "8 de
                ' 10".
                MsgBox("¡" & LblFinalDestino.Text & ", Realizado de " & NumError & " de " & (NumError + DbTrasl.RowCount) & " Productos, pero quedaron algunos productos que no se pudieron trasladar!", MsgBoxStyle.Information, LblFinalDestino.Text & " con Errores")
                ' The leftover rows are stored under YoSoy and the form is not cleared, so they
                ' stay on screen for another attempt.
                GuardarDatosLista(YoSoy)
                If chkorden.CheckState = CheckState.Checked Then ImprimirOrdenes(0)
            End If
            ' Both the full and the partial outcome reset the history to the current month of
            ' Main's cash date and reload it.
            date1.Value = CDate(Main.LblFecaja.Text)
            cmbmoving.Text = "MES ACTUAL"
            CargarTrasLadosHistorico(date1.Value, date2.Value, cmbmoving.Text, False)
            ' Setting the state back to 0 re-enables the history refresh button, which exits while
            ' the state is 1.
            NstatodTRaslado = 0
            TabControl1.SelectTab(0)
            TabControl2.SelectTab(0)
        End If
    End Sub
    'Servicio
    Private Function CrearTrasladoNuevo(ByVal trasref As Integer, ByVal tras_fecha As String, ByVal trtipo As String, ByVal trmotivo As String, ByVal trextras As String, ByVal trresponsable As String, ByVal trfirma As String, ByVal trorigen As String, ByVal trdestino As String, ByVal trdpto As String, ByVal trcant As Double,
             ByVal trcosto As Double,
             ByVal trtotal As Double, ByVal trcuantos As Double, ByVal trestado As String, ByVal trequipo As String, ByVal trvacio As String, ByVal trtrasnp As String, ByVal trpeso As String, ByVal trst As Integer) As Boolean
        Dim mysql As String
        ' The SQL text is built by concatenation. Text values pass through EscapeString, and most
        ' also have single quotes stripped first. trtipo is cut to 8 characters, trvacio and
        ' trtrasnp to 70 and trpeso to 20. Amounts are formatted by PrepararMontosDBLparaDB, and
        ' trasref and trst go in as plain integers. The values follow the column list, where
        ' trpeso comes before trtrasnp.
        mysql = "INSERT INTO traslado(trasref,tras_fecha,trtipo,trmotivo,trextras,trresponsable,trfirma,trorigen,trdestino,trdpto,trcant,trcosto,trtotal,trcuantos,trestado,trequipo,trvacio,trpeso,trtrasnp,trst) values(" & trasref & ",'" & MySqlHelper.EscapeString(FechaFormatedYMD(tras_fecha)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(trtipo, 8)) & "','" & MySqlHelper.EscapeString(trmotivo.Replace("'", "")) & "','" & MySqlHelper.EscapeString(trextras.Replace("'", "")) & "','" & MySqlHelper.EscapeString(trresponsable.Replace("'", "")) & "','" & MySqlHelper.EscapeString(trfirma.Replace("'", "")) & "','" & MySqlHelper.EscapeString(trorigen) & "','" & MySqlHelper.EscapeString(trdestino) & "','" & MySqlHelper.EscapeString(trdpto.Replace("'", "")) & "'," & PrepararMontosDBLparaDB(trcant) & "," & PrepararMontosDBLparaDB(trcosto) & "," & PrepararMontosDBLparaDB(trtotal) & "," &
            PrepararMontosDBLparaDB(trcuantos) & ",'" & MySqlHelper.EscapeString(trestado) & "','" & MySqlHelper.EscapeString(trequipo) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(trvacio, "'", ""), 70)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(trpeso, "'", ""), 20)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(trtrasnp, "'", ""), 70)) & "'," & trst & ");"
        If CrearVarios(mysql, 1) = True Then Return True Else Return False
    End Function

#End Region

#Region "Cargar historico"
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Refresh is ignored while the transfer state is 1.
        If NstatodTRaslado = 1 Then Exit Sub
        CargarTrasLadosHistorico(date1.Value, date2.Value, cmbmoving.Text, False)
    End Sub
    ''' <summary>
    ''' The list order here is the order the user sees; seleccionar then writes the label for
    ''' whatever text the combo holds.
    ''' </summary>
    Private Sub InicioInforme()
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
        seleccionar()
    End Sub
    Private Sub cmbmoving_GotFocus(sender As Object, e As EventArgs) Handles cmbmoving.GotFocus
    End Sub
    Private Sub cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmoving.KeyPress
        ' Enter passes through, and every other key is turned into Chr(0), so a period can only be
        ' chosen from the list, never typed.
        Select Case e.KeyChar
            Case ChrW(13)
                Exit Sub
            Case Else
        End Select
        e.KeyChar = Chr(0)
    End Sub
    Private Sub cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmoving.SelectedIndexChanged
        ' Both pickers are locked first; only "EL DIA", "MES" and "POR RANGO" unlock them again.
        date1.Enabled = False
        date2.Enabled = False
        ' Empty text is treated as "HOY" and written back into the combo.
        If cmbmoving.Text = "" Or cmbmoving.Text = "HOY" Then
            cmbmoving.Text = "HOY"
            date1.Value = CDate(Main.LblFecaja.Text)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "AYER" Then
            ' Yesterday is the cash date minus one day, converted to string and back to a date.
            date1.Value = CDate(DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "EL DIA" Then
            date2.Value = date1.Value
            date1.Enabled = True
            date1.Focus()
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            ' "MES ACTUAL" and "AÑO ACTUAL" only place both pickers on the cash date; seleccionar
            ' reads the month or year from date1 for the label.
            date1.Value = CDate(Main.LblFecaja.Text)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            ' One month back from the cash date, for example 15 March gives 15 February;
            ' seleccionar then labels it with February's month and year.
            date1.Value = CDate(DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES" Then
            date2.Value = date1.Value
            date1.Enabled = True
            date1.Focus()
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            date1.Value = CDate(Main.LblFecaja.Text)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            date1.Value = CDate(DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString)
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "POR RANGO" Then
            date1.Enabled = True
            date2.Enabled = True
            date1.Focus()
        End If
        ' The label is refreshed after the pickers are set; the pickers' ValueChanged handlers
        ' also call seleccionar as values change.
        seleccionar()
    End Sub
    Private Sub seleccionar()
        ' feo holds date1 so the month and year labels use the reference day only.
        Dim feo As DateTime = date1.Value
        If cmbmoving.Text = "HOY" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "AYER" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "EL DIA" Then
            ' "D" plus "EL DIA" produces the text "DEL DIA".
            LblOpciones.Text = LblOpciones.Tag & " " & "D" & cmbmoving.Text & " (" & date1.Value & ")"
            ' In single-day and "MES" modes date2 is kept equal to date1 whenever the label is
            ' rebuilt.
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            ' Dev_Mes receives the month number, so a date1 in March gives Dev_Mes(3) followed by
            ' " - " and the year.
            LblOpciones.Text = LblOpciones.Tag & " " & "Del Mes " & Dev_Mes(Val(feo.Month)) & " - " & feo.Year
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "Del Mes " & Dev_Mes(Val(feo.Month)) & " - " & feo.Year
        ElseIf cmbmoving.Text = "MES" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "Del Mes " & Dev_Mes(Val(feo.Month)) & " - " & feo.Year
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "Del Año " & feo.Year
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            LblOpciones.Text = LblOpciones.Tag & " " & "Del Año " & feo.Year
        ElseIf cmbmoving.Text = "POR RANGO" Then
            LblOpciones.Text = LblOpciones.Tag & " Por Rango Desde (" & date1.Value & ") Hasta (" & date2.Value & ")"
        End If
    End Sub
    Private Sub date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date1.KeyPress
        ' Enter moves on to date2 when it is unlocked ("POR RANGO" only), otherwise straight to
        ' Button1.
        If e.KeyChar = ChrW(13) Then
            If date2.Enabled = True Then
                date2.Focus()
            Else
                Button1.Focus()
            End If
        End If
    End Sub
    Private Sub date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = ChrW(13) Then
            If Button1.Enabled = True Then
                Button1.Focus()
            End If
        End If
    End Sub
    Private Sub date2_ValueChanged(sender As Object, e As EventArgs) Handles date2.ValueChanged
        seleccionar()
    End Sub

    Private Sub date1_ValueChanged(sender As Object, e As EventArgs) Handles date1.ValueChanged
        seleccionar()
    End Sub
    'Cambiar de sucursal seleccinada
    Private Sub cmbelcriterio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbElcriterio.SelectedIndexChanged
        ' Only changes made while the combo has focus are handled, so setting its value from code
        ' does not open the branch dialog.
        If CmbElcriterio.Focused = False Then Exit Sub
        Dondefue()
    End Sub
    ''' <summary>
    ''' The label is reset to the local query first; "Sucursal específica" then opens the branch
    ''' list as a modal dialog.
    ''' </summary>
    Public Sub Dondefue()
        LblElcriterio.Tag = ""
        LblElcriterio.Text = "Consulta Local"
        If CmbElcriterio.Text = "Solo a Sucursales" Then
            LblElcriterio.Text = "Consulta todas sucursales"
        ElseIf CmbElcriterio.Text = "Sucursal específica" Then
            SucursalesMain.lblopcione.Text = "Seleccionar Sucursal para consulta"
            SucursalesMain.lbldiga.Text = "Haga doble click para seleccionar una Sucursal"
            SucursalesMain.ShowDialog()
        End If
    End Sub
#End Region

#Region "Exportar y Busqueda"
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim donde As String = "Lista de Traslados en Proceso"
        ' NTabDonde = 1 selects the grid of completed transfers; any other value exports the
        ' pending grid, and an empty grid stops the export with a message.
        If NTabDonde = 1 Then
            If DbResultadoTR.Rows.Count = 0 Then
                MsgBox("¡El listado de traslados satisfactorios no tiene registros!", MsgBoxStyle.Exclamation, "Exportar")
                Exit Sub
            End If
            donde = "Lista de Traslados Satisfactorios"
        Else
            If DbTrasl.Rows.Count = 0 Then
                MsgBox("¡El listado de traslados en proceso no tiene registros!", MsgBoxStyle.Exclamation, "Exportar")
                Exit Sub
            End If
        End If
        Dim exports As New SaveFileDialog()
        exports.Title = "Exportar " & donde
        exports.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If exports.ShowDialog() = DialogResult.OK Then
                Dim exportok As Boolean
                If NTabDonde = 1 Then
                    ' A footer line with tab-separated total quantity and cost is appended, and
                    ' the separator is vbTab for both the .csv and .txt choices.
                    exportok = ExportarReporteS(Me.DbResultadoTR, donde, exports.FileName, vbCrLf & " - " & vbTab & "Total articulos " & vbTab & LblQuantyTR.Text & vbTab & "Total costos " & vbTab & LblCostosTR.Text, vbTab, False)
                Else
                    exportok = ExportarReporteS(Me.DbTrasl, donde, exports.FileName, vbCrLf & " - " & vbTab & "Total articulos " & vbTab & LblCantidades.Text & vbTab & "Total costos " & vbTab & LblCostostrasladar.Text, vbTab, False)
                End If
                If exportok = True Then
                    MsgBox("¡Listado exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles Btn2.Click
        ' Adding items is blocked whenever the process button is disabled.
        If cmdpr.Enabled = False Then Exit Sub
        Txtcant.Focus()
        ' Busqueda receives the Tag "28" and the caller name "Traslados" before it is shown as an
        ' MDI child of Main.
        Busqueda.Tag = "28"
        Busqueda.lblllamada.Text = "Traslados"
        Busqueda.TlAdd.Enabled = True
        Busqueda.MdiParent = Main
        Busqueda.Show()
        Checkfully()
    End Sub
    Private Sub Txtbuscartraslado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBuscartraslado.KeyPress
        If cmdpr.Enabled = False Then Exit Sub
        If e.KeyChar = ChrW(13) Then 'Buscando Existencias y ponemos foco a txtcantidades
            ' Buscar_ProdTraslados fills lblcodigo when a product is found; focus moves to the
            ' quantity only in that case.
            Buscar_ProdTraslados(TxtBuscartraslado.Text)
            If lblcodigo.Text <> "" Then
                Txtcant.Focus()
            End If
        End If
    End Sub
    Private Sub Txtc1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtcant.KeyPress
        ' For the unit type returned by DevUniMedidaStr(0) only digits, backspace and Enter are
        ' allowed. Other unit types also accept a decimal mark, and a typed "." or "," is first
        ' passed through Cambiadecimales.
        If lbltipounidad.Text = DevUniMedidaStr(0) Then ' Para unidad.
            Select Case e.KeyChar
                Case "0" To "9", ChrW(8)
                Case ChrW(13)
                Case Else
                    e.KeyChar = Chr(0)
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
            End If
            Select Case e.KeyChar
                Case "0" To "9", Chr(8), Chr(13), ",", "."
                Case Else
                    e.KeyChar = Chr(0)
            End Select
        End If
        ' Enter in the quantity box adds the item by clicking btnagrega.
        If e.KeyChar = ChrW(13) Then
            btnagrega.PerformClick()
        End If
    End Sub

#End Region


End Class
