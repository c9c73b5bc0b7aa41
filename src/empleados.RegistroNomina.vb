' Handles the payroll side of the employee form. It loads an employee's tab-separated payroll
' history from a NOM_ file into the dbnomina grid, appends new records to that file, filters
' keystrokes in the salary and bonus inputs, and turns a monthly salary into a per-period amount.
' The toolbar handlers for cancel, edit, delete and receipt preparation share the form's mode
' state: the lblestado text, the nuevo code, and whether tlsalvar and tlmodifperfil are enabled
' decide whether an action may start. Picking a salary runs ajustarSueldoI and then
' ajustarPeriodo. Preparing a receipt clears it, fills its labels from the checked options and
' sums it, in that order.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Drawing.Printing
Imports TfhkaNet.IF.VE
Imports System.Net.Mail
Imports System.Drawing.Drawing2D



Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the 34-column payroll grid, then fills it from the employee's NOM_ file with one
    ''' grid row per text line. It returns True after the whole file loads and SumaNomina totals it.
    ''' It returns False when the file cannot be opened or any line fails to parse, and rows added
    ''' before the failure stay in the grid.
    ''' </summary>
    Private Function Abrir_Nomina(nido As String) As Boolean
        ' Slashes are stripped so the identifier can form part of the file name; Reportar_Nomina
        ' applies the same rule, so both reach the same file.
        nido = Replace(Trim(nido), "/", "")
        dbnomina.Columns.Clear()
        dbnomina.Columns.Add(CStr(0), "Fecha")
        dbnomina.Columns.Add(CStr(1), "Periodo")
        dbnomina.Columns.Add(CStr(2), "Nombre")
        ' The headers of columns 22 to 29 combine the chkprv captions set by Plantillar with the
        ' rates that PrepararlosDataRecibovisible puts in lblnv1 to lblnv8.
        dbnomina.Columns.Add(CStr(3), IDpais.ToString())
        dbnomina.Columns.Add(CStr(4), "Sueldo Base " + Mone.ToString())
        dbnomina.Columns.Add(CStr(5), "Periodo de Pago")
        dbnomina.Columns.Add(CStr(6), "Pago Periodo " + Mone.ToString())
        dbnomina.Columns.Add(CStr(7), "Horas Ext")
        dbnomina.Columns.Add(CStr(8), "Total H. Ext " + Mone.ToString())
        dbnomina.Columns.Add(CStr(9), "Horas Ext N.")
        dbnomina.Columns.Add(CStr(10), "Total H. Ext N. " + Mone.ToString())
        dbnomina.Columns.Add(CStr(11), "D. Feriados")
        dbnomina.Columns.Add(CStr(12), "Total D. Feri." + Mone.ToString())
        dbnomina.Columns.Add(CStr(13), "D y H Bono Alim.")
        dbnomina.Columns.Add(CStr(14), "Total Bono Alim." + Mone.ToString())
        dbnomina.Columns.Add(CStr(15), "Comisiones " + Mone.ToString())
        dbnomina.Columns.Add(CStr(16), "Bonificación A " + Mone.ToString())
        dbnomina.Columns.Add(CStr(17), "Bonificación B " + Mone.ToString())
        dbnomina.Columns.Add(CStr(18), "Total Cargos " + Mone.ToString())
        dbnomina.Columns.Add(CStr(19), "Prestamos " + Mone.ToString())
        dbnomina.Columns.Add(CStr(20), "D y H Faltados")
        dbnomina.Columns.Add(CStr(21), "Total D y H Falt. " + Mone.ToString())
        dbnomina.Columns.Add(CStr(22), chkprv1.Text + " " + lblnv1.Text + " %")
        dbnomina.Columns.Add(CStr(23), chkprv2.Text + " " + lblnv2.Text + " %")
        dbnomina.Columns.Add(CStr(24), chkprv3.Text + " " + lblnv3.Text + " %")
        dbnomina.Columns.Add(CStr(25), chkprv4.Text + " " + lblnv4.Text + " %")
        dbnomina.Columns.Add(CStr(26), chkprv5.Text + " " + lblnv5.Text + " %")
        dbnomina.Columns.Add(CStr(27), chkprv6.Text + " " + lblnv6.Text + " %")
        dbnomina.Columns.Add(CStr(28), chkprv7.Text + " " + lblnv7.Text + " %")
        dbnomina.Columns.Add(CStr(29), chkprv8.Text + " " + lblnv8.Text + " %")
        dbnomina.Columns.Add(CStr(30), chkprv9.Text + " " + Mone.ToString())
        dbnomina.Columns.Add(CStr(31), "Total Deducciones " + Mone.ToString())
        dbnomina.Columns.Add(CStr(32), "Total Pagado " + Mone.ToString())
        dbnomina.Columns.Add(CStr(33), "validador")
        ' Only monetary columns are right-aligned; count and text columns such as 5, 7, 9, 11, 13
        ' and 20 keep the default alignment.
        dbnomina.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbnomina.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim archivo As String = RutaMain.ToString() + EmpFolder + "Cuentas\NOM_" + nido + ".em1"
        dbnomina.Rows.Clear()
        Try
            ' File number 1 is fixed and is also used by Reportar_Nomina, so the two cannot have
            ' the file open at the same time.
            FileOpen(1, archivo, OpenMode.Input)
            Do While Not EOF(1)
                Dim campos(36) As String
                ' Nine "0" fields are appended before splitting, so shorter lines still index up
                ' to field 33. A line of k tab-separated fields yields k+9 entries, so it needs at
                ' least 25 fields, or reading campos(33) throws.
                campos = Split(LineInput(1) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0) + vbTab + CStr(0), vbTab)
                Dim fila(33) As String
                fila(0) = campos(0)
                fila(1) = campos(1)
                fila(2) = campos(2)
                fila(3) = campos(3)
                ' CDbl on a non-numeric field throws, which ends the load through the Catch.
                fila(4) = My_Formati(CDbl(campos(4)), decTot, 1)
                fila(5) = campos(5)
                fila(6) = My_Formati(CDbl(campos(6)), decTot, 1)
                fila(7) = campos(7)
                fila(8) = My_Formati(CDbl(campos(8)), decTot, 1)
                ' A "*" in field 33 marks the current layout, whose fields map one to one onto the
                ' grid columns.
                If campos(33) = "*" Then
                    fila(9) = campos(9)
                    fila(10) = My_Formati(CDbl(campos(10)), decTot, 1)
                    fila(11) = campos(11)
                    fila(12) = My_Formati(CDbl(campos(12)), decTot, 1)
                    fila(13) = campos(13)
                    fila(14) = My_Formati(CDbl(campos(14)), decTot, 1)
                    fila(15) = My_Formati(CDbl(campos(15)), decTot, 1)
                    fila(16) = My_Formati(CDbl(campos(16)), decTot, 1)
                    fila(17) = My_Formati(CDbl(campos(17)), decTot, 1)
                    fila(18) = My_Formati(CDbl(campos(18)), decTot, 1)
                    fila(19) = My_Formati(CDbl(campos(19)), decTot, 1)
                    fila(20) = campos(20)
                    fila(21) = My_Formati(CDbl(campos(21)), decTot, 1)
                    fila(22) = campos(22)
                    fila(23) = campos(23)
                    fila(24) = campos(24)
                    fila(25) = campos(25)
                    fila(26) = campos(26)
                    fila(27) = campos(27)
                    fila(28) = campos(28)
                    fila(29) = campos(29)
                    fila(30) = My_Formati(CDbl(campos(30)), decTot, 1)
                    fila(31) = My_Formati(CDbl(campos(31)), decTot, 1)
                    fila(32) = My_Formati(CDbl(campos(32)), decTot, 1)
                    fila(33) = campos(33)
                Else
                    ' Older layout: it has no night overtime, so columns 9 and 10 get zero and the
                    ' rest are remapped. For example, holidays come from fields 9 and 10 instead
                    ' of 11 and 12, bonuses A and B from fields 28 and 29, and the deduction and
                    ' paid totals from fields 23 and 24.
                    fila(9) = "0"
                    fila(10) = My_Formati(0, decTot, 1)
                    fila(11) = campos(9)
                    fila(12) = My_Formati(CDbl(campos(10)), decTot, 1)
                    fila(13) = campos(11)
                    fila(14) = My_Formati(CDbl(campos(12)), decTot, 1)
                    fila(15) = My_Formati(CDbl(campos(13)), decTot, 1)
                    fila(16) = My_Formati(CDbl(campos(28)), decTot, 1)
                    fila(17) = My_Formati(CDbl(campos(29)), decTot, 1)
                    fila(18) = My_Formati(CDbl(campos(14)), decTot, 1)
                    fila(19) = My_Formati(CDbl(campos(15)), decTot, 1)
                    fila(20) = campos(16)
                    fila(21) = My_Formati(CDbl(campos(17)), decTot, 1)
                    fila(22) = campos(18)
                    fila(23) = campos(19)
                    fila(24) = campos(20)
                    fila(25) = campos(21)
                    fila(26) = campos(22)
                    fila(27) = campos(25)
                    fila(28) = campos(26)
                    fila(29) = campos(27)
                    fila(30) = My_Formati(CDbl(campos(30)), decTot, 1)
                    fila(31) = My_Formati(CDbl(campos(23)), decTot, 1)
                    fila(32) = My_Formati(CDbl(campos(24)), decTot, 1)
                    ' Converted rows get the "*" marker, so every grid row carries the
                    ' current-layout marker whichever layout it was read from.
                    fila(33) = "*"
                End If
                dbnomina.Rows.Add(fila)
            Loop
            ' Runs only after every line has loaded; the Finally still closes the file after the
            ' Return.
            SumaNomina()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Appends trama as one line to the same NOM_ file that Abrir_Nomina reads. It returns False
    ''' without touching the file when trama is Nothing, or when it is "", because Visual Basic
    ''' string comparison treats Nothing as an empty string.
    ''' </summary>
    Public Function Reportar_Nomina(nido As String, trama As String) As Boolean
        nido = Replace(Trim(nido), "/", "")
        Dim archivo As String = RutaMain.ToString() + EmpFolder + "Cuentas\NOM_" + nido + ".em1"
        If trama = Nothing Then
            Return False
        Else
            Try
                ' The Finally closes file number 1 whether the write succeeds or fails.
                FileOpen(1, archivo, OpenMode.Append)
                PrintLine(1, trama)
                Return True
            Catch ex As Exception
                Return False
            Finally
                FileClose(1)
            End Try
        End If
    End Function

    ''' <summary>
    ''' The focus check means only edits the user makes in this box recalculate; text set from code
    ''' while focus is elsewhere does not call Calsuma.
    ''' </summary>
    Private Sub Txs1_TextChanged(sender As Object, e As EventArgs) Handles txtsueldobase.TextChanged
        If txtsueldobase.Focused() = True Then
            Calsuma()
        End If
    End Sub

    Private Sub Txbono1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txbono1.KeyPress

        ' Both separators pass through Cambiadecimales first, so the character that reaches the
        ' filter is whatever it returns.
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        ' Only digits 0-9, Backspace, Enter, comma and period survive; any other key is replaced
        ' with a null character, so it is not typed.
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = vbNullChar
        End Select
        ' Enter moves on to the second bonus field.
        If e.KeyChar = vbCr Then
            txbono2i.Focus()
        End If
    End Sub
    Private Sub Txbono2i_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txbono2i.KeyPress

        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If

        Select Case e.KeyChar
            Case Chr(48) To Chr(57), vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = vbNullChar
        End Select
        If e.KeyChar = vbCr Then

            ' Enter moves to the add button only while it is enabled; otherwise focus stays here.
            If btnadd.Enabled = True Then
                btnadd.Focus()
            End If
        End If
    End Sub

    Private Sub nd1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ndiasxsemana.KeyPress
        ' Enter in the days-per-week control moves to the hours-per-day control.
        If e.KeyChar = vbCr Then

            nhorasxdia.Focus()
        End If
    End Sub

    Private Sub nd1_ValueChanged(sender As Object, e As EventArgs) Handles ndiasxsemana.ValueChanged
        ' A change counts as the user's when either this control or the base salary box has focus;
        ' only then is the total recalculated.
        If ndiasxsemana.Focused() = True Or txtsueldobase.Focused() = True Then
            Calsuma()
        End If
    End Sub

    Private Sub btcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        ' Bloq(True) locks the fields, and nuevo 0 marks that no add or edit is in progress.
        Bloq(True)
        nuevo = 0

        TabC3.SelectTab(0)
        lblestado.Text = "Proceso Cancelado"

        ' Because nuevo was just set to 0, this branch runs: the employee fields and receipt are
        ' cleared, the record icons are disabled and only a new employee can be started.
        If nuevo = 0 Then
            Lclear()
            ClearReciboE()
            Iconosact(False)
            tlnuevoemp.Enabled = True
        Else
            Iconosact(True)
        End If
    End Sub 'btcancel_Click
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles tleditemp.Click
        ' Guards: an employee must be loaded, no save may be pending (tlsalvar enabled), no
        ' receipt may be in preparation, the module profile must not be in configuration, and
        ' Legaliza must pass.
        If txtrif.Text = "" Then
            Exit Sub
        End If

        If tlsalvar.Enabled = True Then
            Exit Sub
        End If
        If lblestado.Text = "Preparando Recibo" Then
            Exit Sub
        End If
        If tlmodifperfil.Enabled = False Then
            MsgBox("No puede ejecutar ningún cambio mientras se configura el perfil del módulo", MsgBoxStyle.Exclamation, "Perfil en configuración")
            Exit Sub
        End If
        If Legaliza() = False Then
            Exit Sub
        End If
        lblestado.Text = "Modificar Empleado"

        ' The Tag keeps the identifier loaded before editing, so it remains available after
        ' Bloq(False) unlocks the fields.
        txtrif.Tag = txtrif.Text
        ' nuevo 2 marks an edit, as opposed to 0, which cancel sets.
        nuevo = 2
        TabC3.SelectTab(0)
        Bloq(False)
        ' Listar_Sueldos repopulates the salary list, so the current selection text is saved
        ' before it and restored after it.
        Dim str As String = cmbsueldo.Text
        Listar_Sueldos()
        cmbsueldo.Text = str
        '
        txtnombre.Focus()
        '
        Text = "Empleados - Editando a: " + txtnombre.Text + " " + txtrif.Text

        Iconosact(False)
    End Sub 'ToolStripButton2_Click

    ' Elimina el registro del Empleado actual

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles tlkillemp.Click
        Dim str As String

        ' Same guards as editing, except for the profile and Legaliza checks.
        If txtrif.Text = "" Then
            Exit Sub
        End If
        If tlsalvar.Enabled = True Then
            Exit Sub
        End If
        If lblestado.Text = "Preparando Recibo" Then
            Exit Sub
        End If
        ' Style 36 is Yes/No buttons (4) plus the question icon (32); a result of 7 means No,
        ' which cancels.
        str = MsgBox("¿Desea Eliminar este Empleado?" + vbCrLf + Me.txtnombre.Text, 36, "Eliminar Empleado")
        If CDbl(str) = 7 Then
            Exit Sub
        End If
        ' HrespA is cleared first, so only a True set during Seguro(73, "") lets the deletion go
        ' ahead.
        HrespA = False
        Seguro(73, "")
        If HrespA = True Then

            ' The identifier is escaped with MySqlHelper before it goes into the DELETE statement;
            ' the result of CrearVarios decides which message is shown.
            If CrearVarios("DELETE FROM employes where emrif ='" + MySqlHelper.EscapeString(Me.txtrif.Text) + "'", 0) = True Then
                MsgBox("¡Empleado Eliminado Satisfactoriamente!", MsgBoxStyle.Information, "Eliminación de Empleados")
                ' After a deletion, the employee lookup and list are refreshed and the record
                ' icons are disabled.
                FindEmploy(Me.txtrif.Text)
                Listar_Empleados("")
                Iconosact(False)
                tlnuevoemp.Enabled = True
            Else
                MsgBox("¡Petición no realizada!", MsgBoxStyle.Information, "Error al Eliminar")
            End If

        End If

    End Sub 'ToolStripButton3_Click
    Private Sub cmbsueldo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbsueldo.KeyPress
        ' Every key but Enter is discarded, so a salary can only be picked from the list; Enter
        ' moves on to the pay period.
        Select Case e.KeyChar
            Case vbCr
            Case Else
                e.KeyChar = vbNullChar
        End Select
        If e.KeyChar = vbCr Then
            cmbperiodo.Focus()
        End If
    End Sub
    Private Sub cmbsueldo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbsueldo.SelectedIndexChanged
        ' Order matters: ajustarSueldoI fills txtsueldo, which ajustarPeriodo then turns into the
        ' per-period amount.
        ajustarSueldoI(cmbsueldo.Text)
        ajustarPeriodo()
    End Sub
    ''' <summary>
    ''' Takes the number before the first "-" in the list text as a salary ID; for example,
    ''' "12-Operario" gives 12. Appending "-" first guarantees that tts(0) exists when the text has
    ''' no dash.
    ''' </summary>
    Public Sub ajustarSueldoI(datt As String)
        Dim tts() As String

        tts = Split(datt + "-", "-")
        ' Text without a leading number, including an empty selection, gives 0 and leaves
        ' txtsueldo unchanged.
        If Val(tts(0)) = 0 Then
            Exit Sub
        End If
        If GetSueldosID(CInt(tts(0))) = False Then
            Exit Sub
        End If
        ' Reached only when GetSueldosID returns True for the ID; the base salary text is then
        ' copied into txtsueldo.
        txtsueldo.Text = txtsueldobase.Text

    End Sub
    ' Quincena Según el Periodo de pago
    Public Sub ajustarPeriodo()

        ' Converts the monthly salary in txtsueldo to the amount per pay period. Weekly uses 12
        ' months over 52 weeks, so 5200 gives 1200; biweekly halves it, so 5200 gives 2600;
        ' monthly copies it unchanged.
        If cmbperiodo.Text = "Semanal" Then
            If IsNumeric(txtsueldo.Text) = True Then
                txtquincena.Text = My_Formati(CDbl(txtsueldo.Text) * 12 / 52, decTot, 0)
            End If
        ElseIf cmbperiodo.Text = "Quincenal" Then
            If IsNumeric(txtsueldo.Text) = True Then
                txtquincena.Text = My_Formati(CDbl(txtsueldo.Text) / 2, decTot, 0)
            End If
        ElseIf cmbperiodo.Text = "Mensual" Then
            If IsNumeric(txtsueldo.Text) = True Then
                txtquincena.Text = txtsueldo.Text
            End If
        Else
            ' Any other period text is reset to "Quincenal" and treated as biweekly. In every
            ' branch, a non-numeric salary leaves txtquincena as it was.
            cmbperiodo.Text = "Quincenal"
            If IsNumeric(txtsueldo.Text) = True Then
                txtquincena.Text = My_Formati(CDbl(txtsueldo.Text) / 2, decTot, 0)
            End If
        End If
    End Sub

    ' Variables Generales en los Recibos
    Public Sub Plantillar()
        ' Captions are cut to 25 characters, and Abrir_Nomina later reuses them in the headers of
        ' columns 22 to 29.
        chkprv1.Text = Strings.Left(tx1.Text, 25)
        chkprv2.Text = Strings.Left(tx2.Text, 25)
        chkprv3.Text = Strings.Left(tx3.Text, 25)
        chkprv4.Text = Strings.Left(tx4.Text, 25)
        chkprv5.Text = Strings.Left(tx5.Text, 25)
        chkprv6.Text = Strings.Left(tx6.Text, 25)
        chkprv7.Text = Strings.Left(tx7.Text, 25)
        chkprv8.Text = Strings.Left(tx8.Text, 25)
    End Sub

    ''' <summary>
    ''' For items 1 to 5 and the ninth, copies the caption and rate of each checked option into the
    ''' receipt labels; the ninth takes its rate from txtislr. Unchecked items keep their previous
    ''' labels. The per-period pay becomes the base salary shown.
    ''' </summary>
    Private Sub PrepararlosDataRecibovisible()

        If chkprv1.CheckState = CheckState.Checked Then
            lblvalor1.Text = chkprv1.Text
            lblnv1.Text = txp1.Text
        End If
        If chkprv2.CheckState = CheckState.Checked Then
            lblvalor2.Text = chkprv2.Text
            lblnv2.Text = txp2.Text
        End If
        If chkprv3.CheckState = CheckState.Checked Then
            lblvalor3.Text = chkprv3.Text
            lblnv3.Text = txp3.Text
        End If
        If chkprv4.CheckState = CheckState.Checked Then
            lblvalor4.Text = chkprv4.Text
            lblnv4.Text = txp4.Text
        End If
        If chkprv5.CheckState = CheckState.Checked Then
            lblvalor5.Text = chkprv5.Text
            lblnv5.Text = txp5.Text
        End If
        If chkprv9.CheckState = CheckState.Checked Then
            lblvalor9.Text = chkprv9.Text
            lblnv9.Text = txtislr.Text
        End If
        lblsueldobas.Text = txtquincena.Text

    End Sub

    Private Sub BtnPrepara_Click(sender As Object, e As EventArgs) Handles tlPrepararpagos.Click

        ' Starts receipt preparation for the loaded employee, with the same guards as editing
        ' except Legaliza.
        If txtrif.Text = "" Then
            Exit Sub
        End If
        If tlsalvar.Enabled = True Then
            Exit Sub
        End If
        If lblestado.Text = "Preparando Recibo" Then
            Exit Sub
        End If

        If tlmodifperfil.Enabled = False Then
            MsgBox("No puede ejecutar ningún cambio mientras se configura el perfil del módulo", MsgBoxStyle.Exclamation, "Perfil en configuración")
            Exit Sub
        End If
        TabC3.SelectTab(1)
        BloquearPanelesdeRecibo(True)
        tlPrepararpagos.Enabled = False
        ' This state text is the flag that the edit, delete and prepare handlers check, so none of
        ' them runs again while it stays in place.
        lblestado.Text = "Preparando Recibo"

        Btnpagar1.Enabled = True
        btnnocancel.Enabled = True
        deldate.Enabled = True
        aldate.Enabled = True

        ' The period is worked out from txtFechaPeriA before the receipt is cleared and refilled.
        CalculoelPeriodo(txtFechaPeriA.Text)

        ' Clearing first means the label fill and SumarReciboE start from an empty receipt; totals
        ' are summed last, after the labels are set.
        ClearReciboE()
        Text = "Empleados - Preparar pago a: " + txtnombre.Text + " " + txtrif.Text
        PrepararlosDataRecibovisible()
        SumarReciboE()
        deldate.Focus()
    End Sub


End Class
