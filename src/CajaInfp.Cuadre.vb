' Runs the cash-desk side of the operator form: X and Z closure reports, opening, pausing and
' ending operator sessions, and filling the reconciliation grid (DbCuadre) and the cash count grid
' (Dbcash). X and Z reports take one of two paths chosen by Pfiscal: ReportsAll plus Facturacion,
' or Fiscales. Ydondestoy holds the active tab, and the toolbar handlers use it to pick the grid
' they act on. TlEditCuadre.Enabled works as the edit-mode flag: while it is True, nearly every
' grid handler exits, so TlEditCuadre_Click must run first. slrow1, Slrow2 and Slrow3 carry the
' selected row index from the Selecc routines to the remove and open actions.
Imports MySql.Data.MySqlClient
Partial Public Class CajaInfp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints an X report. Seguro(76, ...) runs first, and the handler continues only if HrespA is
    ''' True after it. When Pfiscal is False, Rep_XZ builds the report with Main.LblFecaja as both
    ''' start and end date, so it covers the current cash date only, and Facturacion.ReporteXoZ then
    ''' prints it. When Pfiscal is True, the closure goes through Fiscales.Set_CierreX with ImpFact.
    ''' </summary>
    Private Sub Tlx_Click(sender As Object, e As EventArgs) Handles tlx.Click
        Seguro(76, "Imprimir cierre X")
        If HrespA = False Then Exit Sub
        If Pfiscal = False Then
            Dim MisReports As New ReportsAll
            If MisReports.Rep_XZ(Main.LblFecaja.Text, Main.LblFecaja.Text, CmbOperador.Text & " " & CmbOperador.Text, "", Mone.ToString) Then
                Dim Kc As New Facturacion
                Kc.ReporteXoZ(tipoRecibo.ToString, False)
            Else
                MsgBox("¡No se puede hallar el reporte en la fecha de hoy", MsgBoxStyle.Exclamation, "Cierre X")
            End If
        Else
            Dim MisFiscales As New Fiscales
            If MisFiscales.Set_CierreX(ImpFact.ToString) Then
                MsgBox("Cierre X, Satisfactorio", MsgBoxStyle.Information, "Cierre X")
            Else
                MsgBox("Imposible Realizar Cierre X", MsgBoxStyle.Exclamation, "Cierre X")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Z closure. The Seguro check runs only when claveendday is True. HrespA is reset to False
    ''' before it, so a True left by an earlier check cannot let the closure through. The non-fiscal
    ''' path passes empty operator filters to Rep_XZ, unlike the X report.
    ''' </summary>
    Private Sub Tlzeta_Click(sender As Object, e As EventArgs) Handles tlzeta.Click
        If claveendday Then
            HrespA = False
            Seguro(76, "")
            If HrespA = False Then Exit Sub
        End If
        If Pfiscal = False Then
            Dim MisReports As New ReportsAll
            If MisReports.Rep_XZ(Main.LblFecaja.Text, Main.LblFecaja.Text, "", "", Mone.ToString) Then
                Dim Kc As New Facturacion
                Kc.ReporteXoZ(tipoRecibo.ToString, False)
            Else
                MsgBox("¡No se puede hallar el reporte en la fecha de hoy", MsgBoxStyle.Exclamation, "Cierre Z")
            End If
        Else
            Dim Resp As Int16
            ' The fiscal Z path asks for confirmation first. A result of 7 is the No answer of a
            ' Yes/No box, and it cancels before anything reaches the printer.
            Resp = MsgBox("CIERRE Z: (Finaliza la jornada fiscal del dia)" & vbCrLf & " La impresión innecesaria de un Cierre Z puede Reducir la vida de la Impresora Fiscal" & vbCrLf & "¿Seguro que desea continuar?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Cierre Fiscal Z")
            If Resp = 7 Then Exit Sub
            Dim MisFiscales As New Fiscales
            ' Only a failure is reported; a successful Z closure shows no message.
            If MisFiscales.Set_CierreZ(ImpFact.ToString) = False Then
                MsgBox("¡No se puede imprimir el reporte Z Solicitado!", MsgBoxStyle.Exclamation, "Error al Imprimir")
            End If
        End If

    End Sub

    Private Sub DeclararUnGastoDeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeclararUnGastoDeToolStripMenuItem.Click
        RetirarSaldoExtraordinario()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Showhelp1("cajaoperador", "")
    End Sub
    Private Sub Nomostrar(truep As Boolean)
        GroupBox2.Visible = truep
    End Sub
    ''' <summary>
    ''' Returns True when at least one sesions row matches both the user and the machine name.
    ''' Returns False when no row matches, the connection cannot be opened or the query throws. It
    ''' shares MyCommand, MyAdapter, MyData and CoN with other routines, so the parameters are
    ''' cleared before new ones are added. CN_Close runs on both the success and the error path.
    ''' </summary>
    Public Function ValidarOperadorStatusGlobal(ByVal Nusuriol As String, ByVal nequipoName As String) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return False
        Try
            Dim i As Boolean = False
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select nidcaja from sesions where nusuario=@nusuario and nequipo=@nequipo"
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@nusuario", Nusuriol)
            MyCommand.Parameters.AddWithValue("@nequipo", nequipoName)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                i = True
            End If
            CN_Close(CoN)
            Return i
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the cash check only in edit mode (TlEditCuadre disabled), with a nonzero session id and
    ''' operator status, and with at least one reconciliation row. The first 10 characters of
    ''' lblinicia are compared with the cash date; a mismatch only warns and does not stop the
    ''' check.
    ''' </summary>
    Private Sub Tlcheck_Click(sender As Object, e As EventArgs) Handles tlcheck.Click
        Dim yy As String
        If TlEditCuadre.Enabled Then Exit Sub
        If Val(lblidsesion.Text) = 0 Then MsgBox("¡No existe una Sesión activa!", MsgBoxStyle.Exclamation, "Sesión no Activa") : Exit Sub
        If Val(lblstatusoperador.Text) = 0 Then Exit Sub
        yy = Microsoft.VisualBasic.Left(lblinicia.Text, 10).Trim
        If yy <> Main.LblFecaja.Text Then MsgBox("El Cudre de caja no coincide con la fecha actual", MsgBoxStyle.Exclamation, "Fecha de cuadre: " & yy)
        If DbCuadre.RowCount <= 0 Then MsgBox("¡No se puede realizar una comprobación de Caja, sin valores de cuadre!", MsgBoxStyle.Exclamation, "No hay datos de cuadre de caja definidos") : Exit Sub
        TabControl2.SelectTab(0)
        ComprobarLaCosa()

    End Sub

    ''' <summary>
    ''' Enters edit mode. TlEditCuadre must be disabled before the Funciones* calls, because each of
    ''' them exits while it is enabled. Payment methods are reloaded, and saved reconciliation data
    ''' is opened under the key station plus operator (station "C1" and operator "ANA" give
    ''' "C1ANA"). Each of the three toolbar routines acts only if Ydondestoy matches its own tab.
    ''' </summary>
    Private Sub TlEditCuadre_Click(sender As Object, e As EventArgs) Handles TlEditCuadre.Click
        Dim yy As String
        If Val(lblidsesion.Text) = 0 Then MsgBox("¡No existe una Sesión activa!", MsgBoxStyle.Exclamation, "Sesión no Activa") : Exit Sub
        If Val(lblstatusoperador.Text) = 0 Then Exit Sub
        yy = Microsoft.VisualBasic.Left(lblinicia.Text, 10).Trim
        If yy <> Main.LblFecaja.Text Then MsgBox("El Cudre de caja no coincide con la fecha actual", MsgBoxStyle.Exclamation, "Fecha de cuadre: " & yy)
        TlEditCuadre.Enabled = False
        tlrestar.Enabled = False
        tlaumentar.Enabled = False
        TabControl2.SelectTab(0)
        tlcancel.Enabled = True
        lblwhat.Text = "Editando"
        ListarMediosdePagosLocal()
        Dim yww As String = CmbEstation.Text + CmbOperador.Text
        AbrirInfONew(lblinicia.Text, yww)
        Panel7.Enabled = True
        FuncionesParaCuadreCaja()
        FuncionesParaCalcBilletes()
        FuncionesParaCuadreHist()
        CmbMedio.Focus()
    End Sub

    ''' <summary>
    ''' The three increase entries pass index 0, 1 or 2 to AumentarFondoDeCaja; the matching
    ''' decrease entries below pass the same indexes to DisminuirFondoDeCaja.
    ''' </summary>
    Private Sub Mnu1_Click(sender As Object, e As EventArgs) Handles Mnu1.Click
        AumentarFondoDeCaja(0)
    End Sub

    Private Sub Mnu2_Click(sender As Object, e As EventArgs) Handles Mnu2.Click
        AumentarFondoDeCaja(1)
    End Sub

    Private Sub Mnu3_Click(sender As Object, e As EventArgs) Handles Mnu3.Click
        AumentarFondoDeCaja(2)
    End Sub

    Private Sub Mnu1i_Click(sender As Object, e As EventArgs) Handles Mnu1i.Click
        DisminuirFondoDeCaja(0)
    End Sub

    Private Sub Mnu2i_Click(sender As Object, e As EventArgs) Handles Mnu2i.Click
        DisminuirFondoDeCaja(1)
    End Sub

    Private Sub Mnu3i_Click(sender As Object, e As EventArgs) Handles Mnu3i.Click
        DisminuirFondoDeCaja(2)
    End Sub

    Private Sub CmbMedio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMedio.SelectedIndexChanged
        ' Reacts only to selections made by the user; changes made while the combo lacks focus are
        ' ignored.
        If Not CmbMedio.Focused Then Exit Sub
        CalcularParametros()

    End Sub
    ''' <summary>
    ''' Clears the amount box and moves focus to it, so a fresh amount is typed for the chosen
    ''' method. An empty method leaves everything as it was.
    ''' </summary>
    Public Sub CalcularParametros()
        If CmbMedio.Text = "" Then
            Exit Sub
        Else
            TxtMonto.Text = ""
            BtnAddMedio.Enabled = True
            TxtMonto.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Fills CmbMedio with entries shaped "name--code--currency", which BtnAddMedio later splits on
    ''' "--". A fixed first entry with code 0 and the default currency Mone is added ahead of the
    ''' database rows. Methods whose mpemiteorecibe equals 2 are left out. Fill runs before
    ''' Items.Clear, so if the query throws, the combo keeps its earlier items.
    ''' </summary>
    Private Sub ListarMediosdePagosLocal()
        Dim qy As String
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        qy = " where mpemiteorecibe<>2"
        MyCommand.CommandText = "select mpnombre,mpmoneda,mpidcode from fmediospagos" & qy & " order by mpnombre asc"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            CmbMedio.Items.Clear()
            CmbMedio.Items.Add("Consumo SALDO A FAVOR--" & 0 & "--" & Mone.ToString)
            If MyData.Rows.Count > 0 Then
                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' Val turns a non-numeric code into 0. A value above 255 cannot fit a Byte and
                    ' throws, which ends in the Catch with the list only partly filled.
                    Dim Yidcode As Byte = Val(MyData.Rows(i).Item("mpidcode").ToString)
                    Dim YMoneda As String = DevMonedaSTR(MyData.Rows(i).Item("mpmoneda").ToString)
                    Dim Ynombre As String = MyData.Rows(i).Item("mpnombre").ToString
                    CmbMedio.Items.Add(Ynombre & "--" & Yidcode & "--" & YMoneda)
                Next
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Tab entry sets Ydondestoy: 0 for TabPage1 and TabPage4 (reconciliation), 1 for TabPage2, 2
    ''' for TabPage6 (cash count), 3 for TabPage5 and 4 for TabPage7 (history). Add, remove and copy
    ''' dispatch on this value.
    ''' </summary>
    Private Sub TabPage1_Enter(sender As Object, e As EventArgs) Handles TabPage1.Enter
        Ydondestoy = 0
        FuncionesParaCuadreCaja()
    End Sub

    Private Sub TabPage2_Enter(sender As Object, e As EventArgs) Handles TabPage2.Enter
        Ydondestoy = 1
    End Sub

    Private Sub TabPage4_Enter(sender As Object, e As EventArgs) Handles TabPage4.Enter
        Ydondestoy = 0
        FuncionesParaCuadreCaja()
    End Sub

    Private Sub TabPage6_Enter(sender As Object, e As EventArgs) Handles TabPage6.Enter
        Ydondestoy = 2
        FuncionesParaCalcBilletes()
    End Sub
    Private Sub TabPage5_Enter(sender As Object, e As EventArgs) Handles TabPage5.Enter
        Ydondestoy = 3
        FuncionesParaCuadreHist()
    End Sub

    Private Sub TabPage7_Enter(sender As Object, e As EventArgs) Handles TabPage7.Enter
        Ydondestoy = 4
        FuncionesParaCuadreHist()
    End Sub
    ''' <summary>
    ''' Acts only on the cash count tab and in edit mode. Copy and Remove All are enabled only when
    ''' Dbcash has rows. Remove One stays off until SeleccCash records a selected row.
    ''' </summary>
    Public Sub FuncionesParaCalcBilletes()

        If Ydondestoy <> 2 Then Exit Sub
        If TlEditCuadre.Enabled Then Exit Sub
        TlRemoveAll.Enabled = False
        BtnAddMedio.Enabled = True
        TlCopiar.Enabled = False
        If Dbcash.Rows.Count > 0 Then
            TlRemoveAll.Enabled = True
            TlCopiar.Enabled = True
        End If
        TlRemoveUNo.Enabled = False
    End Sub
    ''' <summary>
    ''' Reconciliation tab counterpart. Copy is always off here, and Remove All depends on DbCuadre
    ''' having rows.
    ''' </summary>
    Public Sub FuncionesParaCuadreCaja()
        If Ydondestoy <> 0 Then Exit Sub
        If TlEditCuadre.Enabled Then Exit Sub
        TlCopiar.Enabled = False
        TlRemoveAll.Enabled = False
        BtnAddMedio.Enabled = True
        tlcheck.Enabled = True
        If DbCuadre.Rows.Count > 0 Then
            TlRemoveAll.Enabled = True
        End If
        TlRemoveUNo.Enabled = False
    End Sub
    ''' <summary>
    ''' Both history tabs (3 and 4) are read-only, so every edit button is switched off.
    ''' </summary>
    Public Sub FuncionesParaCuadreHist()
        If Ydondestoy < 3 Then Exit Sub
        If TlEditCuadre.Enabled Then Exit Sub
        BtnAddMedio.Enabled = False
        tlcheck.Enabled = False
        TlCopiar.Enabled = False
        TlRemoveAll.Enabled = False
        TlRemoveUNo.Enabled = False
    End Sub

    Private Sub BtnAddMedio_Click(sender As Object, e As EventArgs) Handles BtnAddMedio.Click

        ' On tab 0 the amount and method are checked and a reconciliation row is added; tab 2
        ' hands off to AddBillete; the other tabs do nothing.
        If TlEditCuadre.Enabled Then Exit Sub
        Select Case Ydondestoy
            Case 0

                If CmbMedio.Text = "" Then MsgBox("¡Debe seleccionar el Medio de pago del listado!", MsgBoxStyle.Exclamation, "Falta el medio de pago") : Exit Sub
                Dim YTotal As Double = 0
                ' Non-numeric text leaves YTotal at 0, which the next check rejects, as it does a
                ' negative amount.
                If IsNumeric(TxtMonto.Text) Then YTotal = TxtMonto.Text
                If YTotal <= 0 Then MsgBox("¡El monto valor es incorrecto!", MsgBoxStyle.Exclamation, "Monto Valor incorrecto") : Exit Sub
                ' A listed entry such as "Efectivo--3--X" splits into Efectivo, 3, X and a
                ' trailing empty part. Yar(1), the code, is what the duplicate check compares.
                Dim Yar() As String = Split(CmbMedio.Text & "--", "--")
                If ComprobarCodigoRepetido(Yar(1)) Then MsgBox("¡Ya existe este Medio de pago en el listado!", MsgBoxStyle.Exclamation, "Medio duplicado") : Exit Sub
                ' Columns are code, name, currency, formatted amount, an image and two empty
                ' cells. The grid is saved right away under the station-plus-operator key, before
                ' the totals are recomputed.
                DbCuadre.Rows.Add(Yar(1), Yar(0), Yar(2), My_Formati(YTotal, decTot, 1), My.Resources._error, "", "")
                GuardarInfONew(lblinicia.Text, (CmbEstation.Text & CmbOperador.Text))
                TxtMonto.Clear()
                SumaCuadre()
                FuncionesParaCuadreCaja()
                CmbMedio.Focus()
            Case 1

            Case 2

                AddBillete()
            Case 3

            Case 4

        End Select

    End Sub

    ''' <summary>
    ''' Removes the row whose index SeleccCuadre or SeleccCash stored; when only one row is left,
    ''' the grid is cleared instead. Reconciliation removals are saved, while cash count removals
    ''' only recompute the sum. The button is disabled at the end, so a new selection is needed
    ''' before the next removal and the stored index is never reused.
    ''' </summary>
    Private Sub TlRemoveUNo_Click(sender As Object, e As EventArgs) Handles TlRemoveUNo.Click
        If TlEditCuadre.Enabled Then Exit Sub
        Select Case Ydondestoy
            Case 0
                If DbCuadre.Rows.Count = 0 Then Exit Sub
                If DbCuadre.Rows.Count <= 1 Then
                    DbCuadre.Rows.Clear()
                Else
                    DbCuadre.Rows.RemoveAt(slrow1)
                End If
                SumaCuadre()
                GuardarInfONew(lblinicia.Text, (CmbEstation.Text & CmbOperador.Text))
                If DbCuadre.RowCount = 0 Then TlRemoveAll.Enabled = False
            Case 1

            Case 2

                If Dbcash.Rows.Count = 0 Then Exit Sub
                If Dbcash.Rows.Count <= 1 Then
                    Dbcash.Rows.Clear()
                Else
                    Dbcash.Rows.RemoveAt(Slrow2)
                End If
                Sumabilletes()
                If Dbcash.RowCount = 0 Then TlRemoveAll.Enabled = False
            Case 3

            Case 4

        End Select
        TlRemoveUNo.Enabled = False
    End Sub

    ''' <summary>
    ''' On tab 0 the reconciliation grid is cleared and the empty state is saved. On tab 2 the cash
    ''' grid is cleared and re-summed; its row count is then 0, so the handler leaves there, before
    ''' the later steps and before the buttons are disabled.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles TlRemoveAll.Click
        If TlEditCuadre.Enabled Then Exit Sub
        Select Case Ydondestoy
            Case 0
                If DbCuadre.Rows.Count = 0 Then Exit Sub
                DbCuadre.Rows.Clear()
                SumaCuadre()
                GuardarInfONew(lblinicia.Text, (CmbEstation.Text & CmbOperador.Text))
            Case 1
            Case 2
                Dbcash.Rows.Clear()
                Sumabilletes()
                If Dbcash.Rows.Count = 0 Then Exit Sub
                If Dbcash.Rows.Count <= 1 Then
                    Dbcash.Rows.Clear()
                Else
                    Dbcash.Rows.RemoveAt(slrow1)
                End If
                Sumabilletes()
            Case 3

            Case 4

        End Select
        TlRemoveUNo.Enabled = False
        TlRemoveAll.Enabled = False
    End Sub

    Private Sub TxtMonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMonto.KeyPress
        ' Dot or comma is first converted through Cambiadecimales. After that only digits,
        ' Backspace, Enter, comma and dot pass, and any other key is blanked. Enter presses
        ' BtnAddMedio, so an amount can be added without the mouse.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ChrW(13) Or e.KeyChar = ",".Chars(0) Or e.KeyChar = ".".Chars(0) Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = ChrW(13) Then BtnAddMedio.PerformClick()
    End Sub

    Private Sub TxtMonto_GotFocus(sender As Object, e As EventArgs) Handles TxtMonto.GotFocus
        If Not Panel7.Enabled Then Exit Sub
    End Sub
    Private Sub TxtMonto_LostFocus(sender As Object, e As EventArgs) Handles TxtMonto.LostFocus
    End Sub
    ''' <summary>
    ''' Stores the current row index in slrow1 for TlRemoveUNo, only in edit mode. It is called from
    ''' both click and key-up, so moving with the arrow keys also updates the selection.
    ''' </summary>
    Public Sub SeleccCuadre()
        If DbCuadre.Rows.Count = 0 Then Exit Sub
        If TlEditCuadre.Enabled Then Exit Sub
        slrow1 = DbCuadre.CurrentRow.Index
        TlRemoveUNo.Enabled = True
    End Sub
    Private Sub DbCuadre_KeyUp(sender As Object, e As KeyEventArgs) Handles DbCuadre.KeyUp
        SeleccCuadre()
    End Sub

    Private Sub DbCuadre_Click(sender As Object, e As EventArgs) Handles DbCuadre.Click
        SeleccCuadre()
    End Sub
    ''' <summary>
    ''' Cash count version: stores the row index in Slrow2 and enables Remove One.
    ''' </summary>
    Public Sub SeleccCash()
        If Dbcash.Rows.Count = 0 Then Exit Sub
        If TlEditCuadre.Enabled Then Exit Sub
        Slrow2 = Dbcash.CurrentRow.Index
        TlRemoveUNo.Enabled = True
    End Sub
    Private Sub Dbcash_KeyUp(sender As Object, e As KeyEventArgs) Handles Dbcash.KeyUp
        SeleccCash()
    End Sub

    Private Sub Dbcash_Click(sender As Object, e As EventArgs) Handles Dbcash.Click
        SeleccCash()
    End Sub

    ''' <summary>
    ''' Copies the counted cash total into the amount box and returns to the reconciliation tab.
    ''' This happens only when the total is positive and a payment method is chosen, so the counted
    ''' cash can then be added as that method's amount.
    ''' </summary>
    Private Sub TlCopiar_Click(sender As Object, e As EventArgs) Handles TlCopiar.Click
        If TlEditCuadre.Enabled Then Exit Sub
        If Dbcash.RowCount = 0 Then Exit Sub
        If LblTotaldenomina.Text > 0 And CmbMedio.Text <> "" Then
            TxtMonto.Text = LblTotaldenomina.Text
            TabControl2.SelectTab(0)
        End If
    End Sub

    ''' <summary>
    ''' Only a date picked by the user loads that day's history for the station-plus-operator key.
    ''' </summary>
    Private Sub date1_ValueChanged(sender As Object, e As EventArgs) Handles date1.ValueChanged
        If Not date1.Focused Then Exit Sub
        If IsDate(date1.Value) = False Then Exit Sub
        AbrirHistoricOperador(date1.Value, CmbEstation.Text & CmbOperador.Text)
    End Sub
    ''' <summary>
    ''' Uses the first cell of the selected history row as the record key. The detail tab (index 3)
    ''' is shown only if AbrirInfOHistoricNew reports success.
    ''' </summary>
    Public Sub SelecHistoric()
        If DbHistoric.Rows.Count = 0 Then Exit Sub
        Slrow3 = DbHistoric.CurrentRow.Index
        If AbrirInfOHistoricNew(DbHistoric(0, Slrow3).Value, CmbEstation.Text & CmbOperador.Text) Then TabControl2.SelectTab(3)
    End Sub

    ''' <summary>
    ''' Needs a session id, and stops if OtrasVentanasAbiertas returns True. Confirmation is asked
    ''' only when the status is 1 or 2. SessionsFrm opens modally in mode 1. Afterwards station and
    ''' operator data are reloaded, and the status label is read only after that reload.
    ''' </summary>
    Private Sub tlstart_Click(sender As Object, e As EventArgs) Handles tlstart.Click
        If Val(lblidsesion.Text) = 0 Then MsgBox("¡No existe una Sesión activa para Iniciar o Continuar!", MsgBoxStyle.Exclamation, "Sesión no determinada") : Exit Sub
        If OtrasVentanasAbiertas() Then Exit Sub
        If Val(lblstatusoperador.Text) = 1 Or Val(lblstatusoperador.Text) = 2 Then
            Dim Resp As Int16
            Resp = MsgBox("¿Desea Iniciar o Continuar la Sesión (" & CmbEstation.Text & "-" & CmbOperador.Text & ", id:" & lblidsesion.Text & ")?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Iniciar o Continuar Sesión")
            If Resp = 7 Then Exit Sub
        End If
        SessionsFrm.PredefinirParametros(CmbOperador.Text, CmbEstation.Text, 1)
        SessionsFrm.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        StatusOperadoresLocal(Val(lblstatusoperador.Text))
    End Sub
    ''' <summary>
    ''' Ends the session through SessionsFrm in mode 3. With an empty reconciliation grid, the user
    ''' is warned and asked again before continuing. If HrespA is True after the dialog, a history
    ''' entry is prepared from start|end|station|operator (for example "I|T|C1|ANA") under the
    ''' station-plus-operator key.
    ''' </summary>
    Private Sub tlend_Click(sender As Object, e As EventArgs) Handles tlend.Click
        If Val(lblidsesion.Text) = 0 Then MsgBox("¡No existe una Sesión activa para finalizar!", MsgBoxStyle.Exclamation, "Sesión no determinada") : Exit Sub
        If Val(lblstatusoperador.Text) = 1 Then
            Dim Resp As Int16
            Resp = MsgBox("¿Desea Finalizar la Sesión Activa (" & CmbEstation.Text & "-" & CmbOperador.Text & ", id:" & lblidsesion.Text & ")?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Finalizar Sesión")
            If Resp = 7 Then Exit Sub
        End If
        If DbCuadre.Rows.Count = 0 Then
            MsgBox("¡No ha realizado el cuadre de Caja de su Sesión!", MsgBoxStyle.Exclamation, "Operador sin cuadre de Caja")
            Dim Resp As Int16
            Resp = MsgBox("¿Desea continuar con el cierre sin realizar el cuadre de Caja de igual forma?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Finalizar Sesión sin cuadre de Caja")
            If Resp = 7 Then Exit Sub
        End If
        SessionsFrm.PredefinirParametros(CmbOperador.Text, CmbEstation.Text, 3)
        SessionsFrm.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        StatusOperadoresLocal(Val(lblstatusoperador.Text))
        If HrespA Then
            PreparaHistOperador(CmbEstation.Text & CmbOperador.Text, lblinicia.Text & "|" & lbltermina.Text & "|" & CmbEstation.Text & "|" & CmbOperador.Text)
        End If
    End Sub
    ''' <summary>
    ''' Pauses through SessionsFrm in mode 2. Confirmation is asked only when the status is 1.
    ''' </summary>
    Private Sub tlpausa_Click(sender As Object, e As EventArgs) Handles tlpausa.Click
        If Val(lblidsesion.Text) = 0 Then MsgBox("¡No existe una Sesión activa para Pausar!", MsgBoxStyle.Exclamation, "Sesión no determinada") : Exit Sub
        If Val(lblstatusoperador.Text) = 1 Then
            Dim Resp As Int16
            Resp = MsgBox("¿Desea Pausar la Sesión Activa (" & CmbEstation.Text & "-" & CmbOperador.Text & ", id:" & lblidsesion.Text & ")?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Pausa de la Sesión")
            If Resp = 7 Then Exit Sub
        End If
        SessionsFrm.PredefinirParametros(CmbOperador.Text, CmbEstation.Text, 2)
        SessionsFrm.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        StatusOperadoresLocal(Val(lblstatusoperador.Text))
    End Sub
    ''' <summary>
    ''' Opens SessionsFrm in mode 0 with no operator or station preset, then reloads data for the
    ''' current combo values.
    ''' </summary>
    Private Sub TlNew_Click(sender As Object, e As EventArgs) Handles TlNew.Click
        SessionsFrm.PredefinirParametros("", "", 0)
        SessionsFrm.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
    End Sub

    Public Sub ClearHIstoricCuadre()
        DbHistoricCuadre.Rows.Clear()
    End Sub

    Private Sub DesbloquearMesasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesbloquearMesasToolStripMenuItem.Click
        ' Seguro(81, ...) is consulted only while AUTORIZADO_DESBLOQUE is False. Passing it sets
        ' the flag, so later unlock entries skip the prompt.
        If AUTORIZADO_DESBLOQUE = False Then
            HrespA = False
            Seguro(81, "Desbloquear Mesas")
            If HrespA = False Then Exit Sub
        End If
        AUTORIZADO_DESBLOQUE = True
    End Sub

    Private Sub DesbloquearBarrasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesbloquearBarrasToolStripMenuItem.Click
        If AUTORIZADO_DESBLOQUE = False Then
            HrespA = False
            Seguro(81, "Desbloquear Barras")
            If HrespA = False Then Exit Sub
        End If
        AUTORIZADO_DESBLOQUE = True
    End Sub

    Private Sub DesbloquearDeliveryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesbloquearDeliveryToolStripMenuItem.Click
        ' Runs the same check as the entries above but leaves AUTORIZADO_DESBLOQUE unchanged.
        If AUTORIZADO_DESBLOQUE = False Then
            HrespA = False
            Seguro(81, "Desbloquear Delivery")
            If HrespA = False Then Exit Sub
        End If
    End Sub

    Private Sub DesbloquearQuickSaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesbloquearQuickSaleToolStripMenuItem.Click
        If AUTORIZADO_DESBLOQUE = False Then
            HrespA = False
            Seguro(81, "Desbloquear QuickSale")
            If HrespA = False Then Exit Sub
        End If
    End Sub

    Private Sub DbHistoric_KeyUp(sender As Object, e As KeyEventArgs) Handles DbHistoric.KeyUp
        SelecHistoric()
    End Sub

    Private Sub DbHistoric_Click(sender As Object, e As EventArgs) Handles DbHistoric.Click
        SelecHistoric()
    End Sub

    Private Sub CmbEstation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbEstation.SelectedIndexChanged
        ' Only a selection made by the user reloads the station and operator data.
        If Not CmbEstation.Focused Then Exit Sub
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
    End Sub

    Private Sub CmbOperador_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbOperador.SelectedIndexChanged
        If Not CmbOperador.Focused Then Exit Sub
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
    End Sub


    ''' <summary>
    ''' Builds its own connection instead of the shared CoN, and the Using blocks dispose it.
    ''' Returns True when any session on the station belongs to a different user and has sstatus 1.
    ''' Any exception returns False, so a failed connection looks the same as finding no such
    ''' session.
    ''' </summary>
    Public Function ObtieneStatusSesionEstacionPrevius(Nestation As String, nOperador As String) As Boolean
        Dim csBuilder As New MySqlConnectionStringBuilder
        csBuilder.Server = Ser_localHost
        csBuilder.Database = DBGlobal
        csBuilder.UserID = UserD3xDRoot
        csBuilder.Password = PassD3xDRoot
        csBuilder.ConnectionTimeout = TimeOutMainSql
        Dim connStr As String = csBuilder.ToString
        Dim las As Boolean = False
        Try
            Using conn As New MySqlConnection(connStr)
                conn.Open()
                Dim query As String = "select sids,sstatus from sesions where sestacion=@sestacion and susuario<>@susuario and sstatus=1"
                Dim command As New MySqlCommand(query, conn)
                command.Parameters.AddWithValue("@sestacion", Nestation)
                command.Parameters.AddWithValue("@susuario", nOperador)
                Using reader As MySqlDataReader = command.ExecuteReader
                    While reader.Read()
                        las = True
                    End While
                    conn.Close()
                End Using
            End Using
            Return las
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
