' Runs part of the employee form: the salary-profile editor, the module-profile edit mode, debt
' payment, payroll-row deletion and numeric keystroke filters. Salary profiles are written to the
' emprofile table through CrearVarios, using SQL built from the form fields. Renaming an existing
' profile also rewrites the matching emsueldotxt label in employes. Several handlers read shared
' form state as guards: tlsalvar enabled means an employee is being edited, tlmodifperfil disabled
' means the module profile is being configured, and lblestado reading "Preparando Recibo" means a
' receipt is in progress. nuevosueldo and lblidsueldos decide whether the editor composes a new
' profile or updates a loaded one, and slrow3 carries the row chosen by a click to the
' double-click loader.
Imports MySql.Data.Types
Imports MySql.Data.MySqlClient
Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters keystrokes in the bonus box so that only digits, a decimal mark, Backspace and Enter
    ''' get through.
    ''' </summary>
    Private Sub Txtne9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbonificacionB.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            ' Either decimal key is first replaced by the character whose code Cambiadecimales
            ' returns, so the Select below tests that character.
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            ' This empty case must stay first: comma (44) and period (46) are below "0" (48) and
            ' would otherwise be blanked by the range test. A "5" (53) matches neither case and is
            ' kept, while "a" (97) is above "9" (57) and is blanked.
            Case Chr(8), Chr(13), ",", "."
            Case Is < Chr(48), Is > Chr(57)
                e.KeyChar = ""
        End Select
    End Sub 'validar solo numeros
    ''' <summary>
    ''' Ticking or clearing any of the checkboxes chkprv6 to chkprv9 recomputes the receipt through
    ''' SumarReciboE.
    ''' </summary>
    Private Sub chk9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkprv6.CheckedChanged
        SumarReciboE()
    End Sub
    Private Sub chk10_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkprv7.CheckedChanged
        SumarReciboE()
    End Sub
    Private Sub chk11_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkprv8.CheckedChanged
        SumarReciboE()
    End Sub
    Private Sub chk12_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkprv9.CheckedChanged
        SumarReciboE()
    End Sub
    ''' <summary>
    ''' Same digit filter as the bonus box, applied to the ISLR amount.
    ''' </summary>
    Private Sub Txtislr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtislr.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
            Case Is < Chr(48), Is > Chr(57)
                e.KeyChar = ""
        End Select
    End Sub 'validar solo numeros
    ''' <summary>
    ''' Every change to the ISLR text recomputes the receipt, whether typed or assigned in code.
    ''' </summary>
    Private Sub Txtislr_TextChanged(sender As Object, e As EventArgs) Handles txtislr.TextChanged
        SumarReciboE()
    End Sub
    ''' <summary>
    ''' Each guard exits silently except the profile-configuration one, which warns. The payment is
    ''' prepared only when an employee is loaded, nothing else is being edited, the debt is above
    ''' zero, Legaliza passes and the user confirms.
    ''' </summary>
    Private Sub btnabonar_Click(sender As Object, e As EventArgs) Handles tlabonar.Click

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
        If CDbl(txtdeuda.Text) <= 0 Then
            Exit Sub
        End If
        If Legaliza() = False Then
            Exit Sub
        End If
        Dim abono As Short
        ' The confirmation is asked only after every other check has passed.
        abono = MsgBox("¿Confirme que Desea Abonar o pagar la Deuda de este Empleado?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Abonos y Pagos a Deuda")
        If abono = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The full debt from txtdeuda is passed both as the document amount and as a later amount
        ' argument. The RIF goes in both as Val of its text, its leading numeric part, and as the
        ' text itself.
        PrepararDocsIngresosNew(3, 1, CDbl(txtdeuda.Text), "Abono a Deuda de Empleado", "", "0", Main.LblFecaja.Text, 0, CDbl(txtdeuda.Text), 0, 0, _
                                0, False, Val(txtrif.Text), txtrif.Text, DevMonedaID(Mone.ToString), OperadorDiariodeTurno, EstacionDiarioTurno, _
                                DevMonedaValorcambioDeCobroDBL(Monex1.ToString), False)

    End Sub
    Private Sub dbhis_MouseClick(sender As Object, e As MouseEventArgs) Handles dbhis.MouseClick
    End Sub
    ''' <summary>
    ''' Removes the selected payroll row and deletes the stored payroll file for the current date
    ''' range. It then recomputes the totals and sends each remaining row to Reportar_Nomina.
    ''' </summary>
    Private Sub EliminarRegistroDeNominaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarRegistroDeNominaToolStripMenuItem.Click
        If dbnomina.RowCount = 0 Then
            Exit Sub
        End If
        ' Slrow2 must hold the index of a row still in the grid; only an empty grid is guarded
        ' above.
        dbnomina.Rows.RemoveAt(Slrow2)
        Dim Namefile As String
        ' The file name joins RutaMain, EmpFolder, the Cuentas subfolder, the NOM_ prefix, both
        ' date values run together with every slash removed, and the .em1 extension.
        Namefile = RutaMain.ToString & EmpFolder & "Cuentas\" & "NOM_" & Replace(Trim(date1.Value & date2.Value), "/", "") & ".em1"
        If My.Computer.FileSystem.FileExists(Namefile) Then
            My.Computer.FileSystem.DeleteFile(Namefile)
        End If
        ' Totals are recomputed after the removal, so they leave out the deleted row.
        SumaNomina()
        Dim n, u As Integer
        Dim data As String
        ' u is the last row index; if the grid is now empty, u is -1 and the loop does not run.
        u = dbnomina.Rows.Count - 1
        For n = 0 To u
            ' Each row becomes 31 tab-separated fields in a fixed order: columns 0 to 13, 16 to
            ' 24, 29, 30, 25 to 27, 14, 15 and 28. Every column appears once, but not in grid
            ' order, and the stored record layout depends on this sequence.
            data = dbnomina.Item(0, n).Value & vbTab & dbnomina.Item(1, n).Value & vbTab & dbnomina.Item(2, n).Value & vbTab & dbnomina.Item(3, n).Value & vbTab & dbnomina.Item(4, n).Value & vbTab & dbnomina.Item(5, n).Value & vbTab & dbnomina.Item(6, n).Value & vbTab & dbnomina.Item(7, n).Value & vbTab & dbnomina.Item(8, n).Value & vbTab & dbnomina.Item(9, n).Value & vbTab & dbnomina.Item(10, n).Value & vbTab & dbnomina.Item(11, n).Value & vbTab & dbnomina.Item(12, n).Value & vbTab & dbnomina.Item(13, n).Value & vbTab & dbnomina.Item(16, n).Value & vbTab & dbnomina.Item(17, n).Value & vbTab & dbnomina.Item(18, n).Value & vbTab & dbnomina.Item(19, n).Value & vbTab & dbnomina.Item(20, n).Value & vbTab & dbnomina.Item(21, n).Value & vbTab & dbnomina.Item(22, n).Value & vbTab & dbnomina.Item(23, n).Value & vbTab & dbnomina.Item(24, n).Value & vbTab & dbnomina.Item(29, n).Value & vbTab & dbnomina.Item(30, n).Value & vbTab & dbnomina.Item(25, n).Value & vbTab & dbnomina.Item(26, n).Value & vbTab & dbnomina.Item(27, n).Value & vbTab & dbnomina.Item(14, n).Value & vbTab & dbnomina.Item(15, n).Value & vbTab & dbnomina.Item(28, n).Value
            ' Reportar_Nomina gets the two date values joined with their slashes kept.
            ' Abrir_Nomina runs after each row for which it returns True, not once after the loop.
            If Reportar_Nomina(date1.Value & date2.Value, data) = True Then
                Abrir_Nomina(date1.Value & date2.Value)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Enters module-profile configuration, which is refused while an employee is being edited.
    ''' Otherwise it enables save and cancel and disables tlmodifperfil itself, which
    ''' btnabonar_Click reads as configuration in progress.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As System.Object, e As System.EventArgs) Handles tlmodifperfil.Click
        If tlsalvar.Enabled = True Then
            MsgBox("¡Esta editando un Empleado debe cancelar dicho proceso antes de editar el perfil general!", MsgBoxStyle.Exclamation, "Editar Perfil")
        Else
            cmdsavelo.Enabled = True
            cmdcancelo.Enabled = True
            tlmodifperfil.Enabled = False
            tlg1.Enabled = True
            gp2.Enabled = True
            tlnew.Enabled = True
            sueldoclear()
            dbsueldoslist.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Saves the module profile. It is refused while a new salary profile is being composed. Then
    ''' the sixteen fields txp1 to txp8 and txa1 to txa8 are checked in turn, stopping at the first
    ''' non-numeric one and moving focus to it.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles cmdsavelo.Click
        ' nuevosueldo is 1 only between the Sueldo menu item and the next sueldoclear.
        If nuevosueldo > 0 Then
            MsgBox("¡Para Crear o modificar un perfil de sueldo utilice el boton añadir!", MsgBoxStyle.Exclamation, "Función Incorrecta")
            Exit Sub
        End If
        If IsNumeric(txp1.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp1.Focus()
            Exit Sub
        End If
        If IsNumeric(txp2.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp2.Focus()
            Exit Sub
        End If
        If IsNumeric(txp3.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp3.Focus()
            Exit Sub
        End If
        If IsNumeric(txp4.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp4.Focus()
            Exit Sub
        End If
        If IsNumeric(txp5.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp5.Focus()
            Exit Sub
        End If
        If IsNumeric(txp6.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp6.Focus()
            Exit Sub
        End If
        If IsNumeric(txp7.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp7.Focus()
            Exit Sub
        End If
        If IsNumeric(txp8.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txp8.Focus()
            Exit Sub
        End If
        If IsNumeric(txa1.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa1.Focus()
            Exit Sub
        End If
        If IsNumeric(txa2.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa2.Focus()
            Exit Sub
        End If
        If IsNumeric(txa3.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa3.Focus()
            Exit Sub
        End If
        If IsNumeric(txa4.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa4.Focus()
            Exit Sub
        End If
        If IsNumeric(txa5.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa5.Focus()
            Exit Sub
        End If
        If IsNumeric(txa6.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa6.Focus()
            Exit Sub
        End If
        If IsNumeric(txa7.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa7.Focus()
            Exit Sub
        End If
        If IsNumeric(txa8.Text) = False Then
            MsgBox("¡El campo debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txa8.Focus()
            Exit Sub
        End If
        ' CONF_perfil_closed runs before CONF_Perfil_Open. Afterwards the editing controls are
        ' locked again and tlmodifperfil is re-enabled, ending configuration.
        CONF_perfil_closed()
        CONF_Perfil_Open()
        cmdsavelo.Enabled = False
        cmdcancelo.Enabled = False
        tlmodifperfil.Enabled = True
        gpsueldo.Enabled = False
        tlg1.Enabled = False
        gp2.Enabled = False
        tlnew.Enabled = False
        tlkill.Enabled = False
        tledit.Enabled = False
        sueldoclear()
    End Sub
    ''' <summary>
    ''' Leaves configuration with the same locked state as saving, but calls CONF_Perfil_Open
    ''' without first calling CONF_perfil_closed.
    ''' </summary>
    Private Sub cmdcancelo_Click(sender As System.Object, e As System.EventArgs) Handles cmdcancelo.Click
        If tlsalvar.Enabled = True Then
            MsgBox("¡Esta editando un Empleado, debe cancelar dicho proceso antes de editar el perfil general!", MsgBoxStyle.Exclamation, "Editar Perfil")
            Exit Sub
        End If
        cmdsavelo.Enabled = False
        cmdcancelo.Enabled = False
        tlmodifperfil.Enabled = True
        tlg1.Enabled = False
        gp2.Enabled = False
        tlnew.Enabled = False
        tlkill.Enabled = False
        tledit.Enabled = False
        gpsueldo.Enabled = False
        sueldoclear()
        CONF_Perfil_Open()
    End Sub
    ''' <summary>
    ''' Saves the salary profile in the editor. A positive lblidsueldos means a loaded profile,
    ''' which is updated in place; otherwise a new row is inserted through CreatePerfilSueldo.
    ''' </summary>
    Private Sub btnadd_Click(sender As System.Object, e As System.EventArgs) Handles btnadd.Click
        If txtdetallesueldo.Text = "" Then
            MsgBox("¡Debe especificar una descripción válida!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txtdetallesueldo.Focus()
            Exit Sub
        End If
        If IsNumeric(txtsueldobase.Text) = False Then
            MsgBox("El Total Sueldo Base debe ser númerico", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txtsueldobase.Focus()
            Exit Sub
        End If
        ' Zero and negative amounts are caught here. The bonuses may be zero.
        If CDbl(txtsueldobase.Text) <= 0 Then
            MsgBox("El Total Sueldo Base debe ser mayor a cero", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txtsueldobase.Focus()
            Exit Sub
        End If
        ' The bonuses are only checked to be numeric; no range check applies to them.
        If IsNumeric(txbono1.Text) = False Then
            MsgBox("El Monto del Bono A debe ser númerico", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txbono1.Focus()
            Exit Sub
        End If
        If IsNumeric(txbono2i.Text) = False Then
            MsgBox("El Monto del Bono B debe ser númerico", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txbono2i.Focus()
            Exit Sub
        End If
        Dim bandera As Boolean
        Dim nombre As String
        bandera = False
        Dim n1 As String
        n1 = ""
        ' The description is uppercased and stripped of apostrophes and hyphens before escaping.
        ' Each amount goes through CDbl and then has commas replaced by periods, so "1500,75"
        ' typed under a comma-decimal culture is written as 1500.75. emprbono3 and emprcount are
        ' reset to 0.
        If Val(lblidsueldos.Text) > 0 Then
            If CrearVarios("UPDATE emprofile SET emprdet='" & MySqlHelper.EscapeString(Replace(Replace(txtdetallesueldo.Text.ToUpper, "'", ""), "-", "")) & "',emprtotals=" & Replace(CDbl(txtsueldobase.Text), ",", ".") & ",emprdiasxsemanas=" & Val(ndiasxsemana.Value) & ",emprhorasxdia=" & Val(nhorasxdia.Value) & ",emprbono1=" & Replace(CDbl(txbono1.Text), ",", ".") & ",emprbono2=" & Replace(CDbl(txbono2i.Text), ",", ".") & ",emprbono3=0,emprcount=0 where emprid=" & Val(lblidsueldos.Text) & ";", 0) = True Then
                n1 = "¡Sueldo " & txtdetallesueldo.Text & ", Modificado satisfactoriamente!"
                ' A non-empty Tag holds the previous label, and sueldoclear empties it. Employees
                ' whose emsueldotxt equals its first 30 characters get the new label
                ' "id-DESCRIPTION", also cut to 30: id 7 with "Chofer-noche" gives
                ' "7-CHOFERNOCHE". Because hyphens were stripped, the separator is the only hyphen
                ' in the label.
                If txtdetallesueldo.Tag <> "" Then
                    nombre = Val(lblidsueldos.Text) & "-" & Replace(Replace(txtdetallesueldo.Text.ToUpper, "'", ""), "-", "")
                    CrearVarios("UPDATE employes SET emsueldotxt='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(nombre, 30)) & "' where emsueldotxt='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtdetallesueldo.Tag, 30)) & "';", 0)
                End If
                ' bandera reflects only the profile UPDATE; the result of relabelling employees is
                ' not checked.
                bandera = True
            Else
                bandera = False
            End If
        Else
            If CreatePerfilSueldo(txtdetallesueldo.Text.ToUpper, CDbl(txtsueldobase.Text), Val(ndiasxsemana.Value), Val(nhorasxdia.Value), CDbl(txbono1.Text), CDbl(txbono2i.Text), 0, 0) = True Then
                n1 = "¡Sueldo " & txtdetallesueldo.Text & ", Creado satisfactoriamente!"
                bandera = True
            Else
                bandera = False
            End If
        End If
        If bandera = True Then
            MsgBox(n1, MsgBoxStyle.Information, "Resultado Satisfactorio")
        Else
            MsgBox("¡Error al procesar los datos del sueldo: " & txtdetallesueldo.Text & "!", MsgBoxStyle.Information, "Acción fallida")
        End If
        ' Whatever the result, the editor is cleared and locked and the list is reloaded. btnadd
        ' stays disabled until the Sueldo menu item enables it again.
        sueldoclear()
        tlnew.Enabled = True
        dbsueldoslist.Enabled = True
        gpsueldo.Enabled = False
        Listar_Perfiles()
        btnadd.Enabled = False
    End Sub
    ''' <summary>
    ''' Inserts one emprofile row and returns the result of CrearVarios. The description is stripped
    ''' of apostrophes and hyphens and escaped, but not uppercased here; btnadd_Click uppercases it
    ''' before calling. Doubles have commas turned into periods after conversion to text, and
    ''' integers are written as they are.
    ''' </summary>
    Public Function CreatePerfilSueldo(ByVal emprdet As String, ByVal emprtotals As Double, ByVal emprdiasxsemanas As Integer, ByVal emprhorasxdia As Integer, ByVal emprbono1 As Double, ByVal emprbono2 As Double, ByVal emprbono3 As Double, ByVal emprcount As Integer) As Boolean
        If CrearVarios("INSERT INTO emprofile(emprdet,emprtotals,emprdiasxsemanas,emprhorasxdia,emprbono1,emprbono2,emprbono3,emprcount) VALUES ('" & MySqlHelper.EscapeString(Replace(Replace(emprdet, "'", ""), "-", "")) & "'," & Replace(emprtotals, ",", ".") & "," & emprdiasxsemanas & "," & emprhorasxdia & "," & Replace(emprbono1, ",", ".") & "," & Replace(emprbono2, ",", ".") & "," & Replace(emprbono3, ",", ".") & "," & emprcount & ");", 0) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Resets the editor to empty, with nuevosueldo and lblidsueldos at 0 so the next btnadd
    ''' inserts rather than updates. It defaults to 5 days a week and 8 hours a day, then calls
    ''' Calsuma to refresh the derived total.
    ''' </summary>
    Public Sub sueldoclear()
        nuevosueldo = 0
        txtdetallesueldo.Tag = ""
        lblidsueldos.Text = 0
        txtdetallesueldo.Text = ""
        txtsueldobase.Text = ""
        ndiasxsemana.Value = 5
        nhorasxdia.Value = 8
        txbono1.Text = ""
        txbono2i.Text = ""
        Calsuma()
    End Sub
    ''' <summary>
    ''' Starts a new profile. nuevosueldo is set after sueldoclear because sueldoclear zeroes it,
    ''' and while it is 1 the module-profile save button refuses to run.
    ''' </summary>
    Private Sub SueldoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SueldoToolStripMenuItem.Click
        btnadd.Enabled = True
        sueldoclear()
        dbsueldoslist.Enabled = False
        gpsueldo.Enabled = True
        nuevosueldo = 1
        tlnew.Enabled = False
        txtdetallesueldo.Focus()
    End Sub
    ''' <summary>
    ''' Enter in the hours box moves focus on to the first bonus, as Enter in the description moves
    ''' to the base salary.
    ''' </summary>
    Private Sub nh1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nhorasxdia.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            txbono1.Focus()
            Return
        End If
    End Sub
    ''' <summary>
    ''' Recalculates only while the hours box or the base-salary box has focus, so the 8 that
    ''' sueldoclear assigns does not trigger another Calsuma.
    ''' </summary>
    Private Sub nh1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nhorasxdia.ValueChanged
        If nhorasxdia.Focused Or txtsueldobase.Focused Then
            Calsuma()
        End If
    End Sub
    ''' <summary>
    ''' Recalculates only while the base-salary box has focus, the same rule used by the second
    ''' bonus box.
    ''' </summary>
    Private Sub Txbono1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbono1.TextChanged
        If txtsueldobase.Focused Then
            Calsuma()
        End If
    End Sub
    Private Sub Txbono2i_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbono2i.TextChanged
        If txtsueldobase.Focused Then
            Calsuma()
        End If
    End Sub
    Private Sub Txtdetallesueldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdetallesueldo.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            txtsueldobase.Focus()
            Return
        End If
    End Sub
    ''' <summary>
    ''' CellClick and Click both record the current row in slrow3, which laccion3 reads on
    ''' double-click.
    ''' </summary>
    Private Sub dbsueldoslist_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dbsueldoslist.CellClick
        If dbsueldoslist.RowCount = 0 Then
            Exit Sub
        End If
        slrow3 = dbsueldoslist.CurrentRow.Index
    End Sub
    Private Sub dbsueldoslist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbsueldoslist.Click
        If dbsueldoslist.Rows.Count = 0 Then
            Exit Sub
        End If
        slrow3 = dbsueldoslist.CurrentRow.Index
    End Sub
    Private Sub dbsueldoslist_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbsueldoslist.DoubleClick
        If dbsueldoslist.Rows.Count = 0 Then
            Exit Sub
        End If
        laccion3()
    End Sub
    ''' <summary>
    ''' Loads the profile whose id is in column 0 of row slrow3, skipping the load while an employee
    ''' is being edited or a receipt is being prepared. Edit, delete and new are enabled only when
    ''' GetSueldosID returns True.
    ''' </summary>
    Private Sub laccion3()
        If tlsalvar.Enabled = True Then
            Exit Sub
        End If
        If lblestado.Text = "Preparando Recibo" Then
            Exit Sub
        End If
        If GetSueldosID(Val(dbsueldoslist.Item(0, slrow3).Value)) = True Then
            tledit.Enabled = True
            tlkill.Enabled = True
            tlnew.Enabled = True
        End If
    End Sub
End Class
