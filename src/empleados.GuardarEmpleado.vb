' Works out the start and end dates of an employee's pay period for the form's date pickers, and
' validates and saves the employee record in the employes table. CalculoelPeriodo reads the period
' type from cmbperiodo and the counter in TXTPERIODITO. It writes the range into deldate and
' aldate, and resets lblperiodo and txtacumulamonth when a new cycle begins. The save handler
' checks required fields in a fixed order, then uses the form-level nuevo flag to choose between
' an INSERT and an UPDATE built as SQL text, passing free-text values through TextoSql. After a
' successful save the form is locked again, nuevo returns to 0 and the employee list is reloaded.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    Public Sub CalculoelPeriodo(ByVal lafechacalculo As String)
        ' An empty date falls back to the date shown on the main form's label.
        If lafechacalculo = "" Then
            lafechacalculo = Main.LblFecaja.Text
        End If
        Dim lafecha As Date
        ' Val returns 0 for empty or non-numeric text, so the counter defaults to 1 before any
        ' branch reads it.
        If Val(TXTPERIODITO.Text) = 0 Then
            TXTPERIODITO.Text = 1
        End If
        If cmbperiodo.Text = "Mensual" Then
            lafecha = eformatTime(lafechacalculo)
            ' The date string is built day first and read by CDate under the current culture. A
            ' calculation date on the 20th of a month starts the period on the 1st of that month
            ' and ends it on the last day Fin_del_Mes gives.
            deldate.Value = CDate("01" & "/" & lafecha.Month & "/" & lafecha.Year)
            aldate.Text = Fin_del_Mes(lafecha)
            lblperiodo.Text = 1
            txtacumulamonth.Text = 0

        ElseIf cmbperiodo.Text = "Quincenal" Then
            ' A counter of 1 gives the second half of the month: the range runs from the 16th to
            ' the month's end and lblperiodo becomes 2.
            If Val(TXTPERIODITO.Text) = 1 Then
                lafecha = eformatTime(lafechacalculo)
                deldate.Value = CDate("16" & "/" & lafecha.Month & "/" & lafecha.Year)
                aldate.Text = Fin_del_Mes(lafecha)
                lblperiodo.Text = 2
            Else
                lafecha = eformatTime(lafechacalculo)
                ' Adding 15 days moves into the next month only from the second half. From the
                ' 20th of March it lands on the 4th of April, giving the 1st to the 15th of April.
                ' From the 5th it stays in the same month. Either way the monthly accumulator
                ' restarts.
                Dim lafecha2 As Date = DateAdd(DateInterval.Day, 15, lafecha)
                deldate.Value = CDate("01" & "/" & lafecha2.Month & "/" & lafecha2.Year)
                aldate.Value = CDate("15" & "/" & lafecha2.Month & "/" & lafecha2.Year)
                lblperiodo.Text = 1
                txtacumulamonth.Text = 0
            End If
        ElseIf cmbperiodo.Text = "Semanal" Then
            deldate.Text = lafechacalculo
            ' A counter of 4 restarts lblperiodo at 1 and clears the monthly accumulator; any
            ' other value advances lblperiodo by one.
            If Val(TXTPERIODITO.Text) = 4 Then
                lblperiodo.Text = 1
                txtacumulamonth.Text = 0
            Else
                lblperiodo.Text = Val(lblperiodo.Text) + 1
            End If
            ' The end is always seven days after the start, so a start on the 1st ends on the 8th.
            Dim lafecha2 As Date = DateAdd(DateInterval.Day, 7, CDate(deldate.Text))
            aldate.Value = lafecha2
        End If
    End Sub

    Private Shared Function TextoSql(ByVal valor As String) As String
        ' Single quotes are removed outright before MySqlHelper escapes the rest, and a Nothing
        ' value is treated as an empty string.
        Return MySqlHelper.EscapeString(If(Replace(If(valor, ""), "'", ""), ""))
    End Function

    ''' <summary>
    ''' Runs when tlsalvar is clicked. The checks stop at the first failure, show a message and
    ''' focus the control to fix. Salary errors focus cmbsueldo rather than txtsueldo.
    ''' </summary>
    Private Sub cmdsalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsalvar.Click
        If txtnombre.Text = "" Then
            MsgBox("¡Falta el Nombre del Empleado!", MsgBoxStyle.Exclamation, "Datos incompletos")
            txtnombre.Focus()
        ElseIf txtrif.Text = "" Then
            MsgBox("¡Falta el " & IDpais.ToString() & " del Empleado!", MsgBoxStyle.Exclamation, "Datos incompletos")
            txtrif.Focus()
        ElseIf txtdir.Text = "" Then
            MsgBox("¡Falta la Dirección del Empleado!", MsgBoxStyle.Exclamation, "Datos incompletos")
            txtdir.Focus()
        ElseIf Not IsNumeric(txtsueldo.Text) Then
            MsgBox("¡Falta el Monto del Salario Mensual!", MsgBoxStyle.Exclamation, "Datos incompletos")
            cmbsueldo.Focus()
        ElseIf CDbl(txtsueldo.Text) <= 0 Then
            MsgBox("¡Falta el Monto del Salario Mensual!", MsgBoxStyle.Exclamation, "Datos incompletos")
            cmbsueldo.Focus()
        ElseIf Not IsNumeric(txtquincena.Text) Then
            MsgBox("¡Falta Especificar el Periodo de Trabajo!", MsgBoxStyle.Exclamation, "Datos incompletos")
            cmbperiodo.Focus()
        ElseIf CDbl(txtquincena.Text) <= 0 Then
            MsgBox("¡Falta Especificar el Periodo de Trabajo!", MsgBoxStyle.Exclamation, "Datos incompletos")
            cmbperiodo.Focus()
        Else
            ' Non-numeric ISLR text becomes 0, so the CDbl below and in both SQL statements gets a
            ' number.
            If Not IsNumeric(txtislr.Text) Then
                txtislr.Text = 0
            End If
            ' With chkprv9 checked, a percentage above zero is required.
            If chkprv9.CheckState = CheckState.Checked And CDbl(txtislr.Text) <= 0 Then
                MsgBox("¡Debe especificar un porcentaje de ISLR!", MsgBoxStyle.Exclamation, "Datos incompletos")
                chkprv9.Focus()
            Else
                ' E-mail is optional. Only a non-empty address is checked by checkMail, and a
                ' failed check ends the save.
                If txtcorreo.Text <> "" Then
                    If Not checkMail(txtcorreo) Then
                        txtcorreo.Focus()
                        Exit Sub
                    End If
                End If
                ' A nuevo of 1 inserts and 2 updates. Any other value skips the database but still
                ' runs the closing steps below.
                If nuevo = 1 Then
                    ' The identifier is stored upper case without dots or dashes. Each number goes
                    ' through CDbl and CStr, then commas become dots so SQL sees a decimal point
                    ' under a comma-decimal culture; 1500,5 becomes 1500.5. txtdeuda,
                    ' txtultimopagoS, txtdiasfaltados and txtHorasDescon are not checked above, so
                    ' they must already hold numbers. Checkbox states become 0, 1 or 2 through
                    ' CInt. emperi2 starts empty, and emince and emrec1 start at 0.
                    If CrearVarios("INSERT INTO employes(emNombre,emrif,emdir,emtelefono,emcorreo,emobserva,emsueldotxt,emperiod,emperi1,emperi2,emfechainicio,emfechavacaciones,emotro,emsueldobase,emdeudaactual,emafavor,emotros,emcostodiario,emdiastrabaj,emdiasextra,emdiasdeuda,emdiasfalse,emseguro,emseguro1,emince,emince1,emrec,emrec1) VALUES ('" &
                                   TextoSql(txtnombre.Text.ToUpper()) & "','" &
                                   TextoSql(Replace(Replace(txtrif.Text.ToUpper(), ".", ""), "-", "")) & "','" &
                                   TextoSql(txtdir.Text.ToUpper()) & "','" &
                                   TextoSql(txttel.Text.ToUpper()) & "','" &
                                   TextoSql(txtcorreo.Text.ToLower()) & "','" &
                                   TextoSql(txtobserva.Text) & "','" &
                                   TextoSql(Strings.Left(cmbsueldo.Text, 30)) & "','" &
                                   TextoSql(cmbperiodo.Text) & "','" &
                                   TextoSql(txtperiodoAntes.Text) & "','','" &
                                   FechaFormatedYMD(txtfecini.Text) & "','" &
                                   FechaFormatedYMD(TXTFECHAVACACION.Text) & "'," &
                                   Replace(CStr(CDbl(txtquincena.Text)), ",", ".") & "," &
                                   Replace(CStr(CDbl(txtsueldo.Text)), ",", ".") & "," &
                                   Replace(CStr(CDbl(txtdeuda.Text)), ",", ".") & "," &
                                   Replace(CStr(CDbl(txtultimopagoS.Text)), ",", ".") & "," &
                                   Replace(CStr(CDbl(txtdiasfaltados.Text)), ",", ".") & "," &
                                   Replace(CStr(CDbl(txtHorasDescon.Text)), ",", ".") & "," &
                                   CInt(chkprv1.CheckState) & "," &
                                   CInt(chkprv2.CheckState) & "," &
                                   CInt(chkprv3.CheckState) & "," &
                                   CInt(chkdivide.CheckState) & "," &
                                   CInt(chkprv4.CheckState) & "," &
                                   CInt(chkprv5.CheckState) & "," &
                                   0 & "," &
                                   CInt(chkprv9.CheckState) & "," &
                                   Replace(CStr(CDbl(txtislr.Text)), ",", ".") & "," &
                                   0 & ");", 0) Then
                        MsgBox("Empleado Creado satisfactoriamente", MsgBoxStyle.Information, "Empleados")
                        FindEmploy(txtrif.Text)
                    Else
                        ' On failure the form stays in edit mode because nuevo is left unchanged.
                        MsgBox("¡Imposible Guardar Datos!", MsgBoxStyle.Information, "¡Existe algún valor incorrecto!")
                        Exit Sub
                    End If
                ElseIf nuevo = 2 Then
                    ' The row is selected by txtrif.Tag, not the edited text, so this statement
                    ' can change emrif itself. Unlike the insert, the observation is upper-cased,
                    ' emince takes the TXTPERIODITO counter, and the debt and day fields are left
                    ' as stored.
                    If CrearVarios("UPDATE employes SET emNombre='" & TextoSql(txtnombre.Text.ToUpper()) &
                                   "',emrif='" & TextoSql(Replace(Replace(txtrif.Text.ToUpper(), ".", ""), "-", "")) &
                                   "',emdir='" & TextoSql(txtdir.Text.ToUpper()) &
                                   "',emtelefono='" & TextoSql(txttel.Text.ToUpper()) &
                                   "',emcorreo='" & TextoSql(txtcorreo.Text.ToLower()) &
                                   "',emobserva='" & TextoSql(txtobserva.Text.ToUpper()) &
                                   "',emsueldotxt='" & TextoSql(Strings.Left(cmbsueldo.Text, 30)) &
                                   "',emperiod='" & TextoSql(cmbperiodo.Text) &
                                   "',emfechainicio='" & FechaFormatedYMD(txtfecini.Text) &
                                   "',emotro=" & Replace(CStr(CDbl(txtquincena.Text)), ",", ".") &
                                   ",emsueldobase=" & Replace(CStr(CDbl(txtsueldo.Text)), ",", ".") &
                                   ",emdiastrabaj=" & CInt(chkprv1.CheckState) &
                                   ",emdiasextra=" & CInt(chkprv2.CheckState) &
                                   ",emdiasdeuda=" & CInt(chkprv3.CheckState) &
                                   ",emdiasfalse=" & CInt(chkdivide.CheckState) &
                                   ",emseguro=" & CInt(chkprv4.CheckState) &
                                   ",emseguro1=" & CInt(chkprv5.CheckState) &
                                   ",emince=" & Val(TXTPERIODITO.Text) &
                                   ",emince1=" & CInt(chkprv9.CheckState) &
                                   ",emrec=" & Replace(CStr(CDbl(txtislr.Text)), ",", ".") &
                                   ",emfechavacaciones='" & FechaFormatedYMD(TXTFECHAVACACION.Text) &
                                   "' where emrif ='" & MySqlHelper.EscapeString(Convert.ToString(txtrif.Tag)) & "';", 0) Then
                        MsgBox("Empleado Modificado satisfactoriamente", MsgBoxStyle.Information, "Empleados")
                        FindEmploy(txtrif.Text)
                    Else
                        MsgBox("¡Imposible Guardar Datos!", MsgBoxStyle.Information, "¡Existe algún valor incorrecto!")
                        Exit Sub
                    End If
                End If
                ' Reached after a successful save, or when nuevo was neither 1 nor 2. It relocks
                ' the fields, clears the mode and reloads the full list.
                Bloq(True)
                nuevo = 0
                TabC3.SelectTab(0)
                lblestado.Text = "Empleado Almacenado"
                Listar_Empleados("")
                Me.Text = "Nómina de Empleados"
                ' Action icons are enabled only when an identifier is present.
                If txtrif.Text <> "" Then
                    Iconosact(True)
                End If
            End If
        End If
    End Sub
End Class
