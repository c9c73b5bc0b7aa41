' Builds an employee's pay receipt on the form. SumarReciboE runs once GetSueldosID accepts the
' salary id chosen in cmbsueldo. It reads the cost labels, writes each earning and deduction line
' into its label, and then writes total charges, total deductions and net pay. All values travel
' through control Text properties, so each step depends on earlier steps having written a number
' there. Most input handlers here just call SumarReciboE again, so the receipt recomputes after
' each change, and the checkbox handlers enable or zero their paired boxes first. ClearReciboE
' zeroes every line and then recalculates, and the key-press and lost-focus handlers keep the
' money boxes numeric.
Imports MySql.Data.MySqlClient

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

#Region "Recibo de Empleados"
    ''' <summary>
    ''' Runs only when a tax id is present and lblestado reads "Preparando Recibo". Otherwise it
    ''' returns without touching any label, so the many handlers that call it do nothing outside
    ''' receipt preparation.
    ''' </summary>
    Public Sub SumarReciboE()
        If txtrif.Text = "" Then Exit Sub
        If lblestado.Text <> "Preparando Recibo" Then Exit Sub

        ' costo52 is the plain daily cost and costo53 the plain hourly cost; both are used
        ' unraised for extra days and absences.
        Dim costo52, costo53 As Double

        Dim costohora2, costohora3, sueldobasico As Double
        Dim costohora21, costohora41, costoBono1, costoBono2 As Double
        Dim costoDia As Double
        Dim comisiones As Double
        Dim fechainicio As Date

        Dim totSueldoQ, totQxMonth, tothorasq2, tothorasq, ho2 As Double

        Dim contpas As Integer

        Dim varDesQ1, varDesQ, porchor1, PorcS, porcFaltas, piezasProv1, promvar1, varD1, totvardestajabono1, unidpv As Integer
        Dim ho1, ho3, ho4, tothoras_FER, contfer As Integer
        Dim totAI As Double 'Total de aumentos indexados
        ' costo48 is the raised hourly rate for overtime and additional hours; costo48a is the
        ' raised rate for night hours.
        Dim costo48, costo48a As Double

        Try
            ' Appending "-" makes Split return at least one element, so arraynom(0) always exists.
            ' "12-Operario" gives "12", while an empty combo gives "", whose Val is 0 and ends the
            ' method.
            Dim arraynom = Split(cmbsueldo.Text & "-", "-")
            If Val(arraynom(0)) = 0 Then Exit Sub

            ' Nothing is computed unless GetSueldosID accepts this id; the cost labels read next
            ' are taken as they stand after that call.
            If GetSueldosID(CInt(arraynom(0))) = False Then Exit Sub

            If IsNumeric(lblcostopordia.Text) Then costo52 = CDbl(lblcostopordia.Text)
            If IsNumeric(lblcostoporhora.Text) Then costo53 = CDbl(lblcostoporhora.Text)

            ' The percentage in numax2 is glued after "1." and read with Val, which always uses a
            ' period as the decimal separator. numax2 = 50 gives 1.50, so an hourly cost of 10
            ' yields an overtime rate of 15; costo48a applies numax4 the same way.
            If IsNumeric(lblcostoporhora.Text) Then costo48 = CDbl(lblcostoporhora.Text) * Val("1." & numax2.Value)
            If IsNumeric(lblcostoporhora.Text) Then costo48a = CDbl(lblcostoporhora.Text) * Val("1." & numax4.Value)


            ' The holiday day rate uses the same trick with numax3: 30 turns a daily cost of 20
            ' into 26.
            costoDia = costo52 * Val("1." & numax3.Value) 'Estimacion Turismo
            If IsNumeric(txbono1.Text) Then costoBono1 = txbono1.Text
            If IsNumeric(txbono2i.Text) Then costoBono2 = txbono2i.Text


            ' The base salary box is forced to 0 when it is not numeric, so the CDbl on the next
            ' line cannot throw.
            If IsNumeric(txtsueldobase.Text) = False Then txtsueldobase.Text = 0

            sueldobasico = CDbl(txtsueldobase.Text)

            tothorasq = CDbl(lblhorasporsemana.Text)
            ' The bonus A hourly rate is the bonus A daily amount spread over the hours per day in
            ' nhorasxdia: 80 over 8 hours gives 10 per hour.
            Dim costoHorassx As Double = costoBono1 / Convert.ToDouble(nhorasxdia.Value)


            'ho2   horas extras diarioEN BASE A SUELDO QUINCENAL
            If tothorasq > numax1.Value Then
                ' Weekly hours above the numax1 limit become automatic overtime, scaled to the pay
                ' period. 48 weekly hours with a limit of 40 give ho2 = 8, which becomes 16 hours
                ' for Quincenal, 8 for Semanal and 32 for Mensual. Any other period text leaves
                ' the count unchanged but still checks the box.
                ho2 = tothorasq - numax1.Value
                chkhorasextraf.CheckState = CheckState.Checked
                If cmbperiodo.Text = "Quincenal" Then
                    ' Changing nhorasextrasf.Value fires ne1_ValueChanged, which reruns this
                    ' method. The nested run computes the same count, so the control does not
                    ' change again and the recursion stops. A count above the control's Maximum
                    ' throws and lands in the Catch.
                    nhorasextrasf.Value = ho2 * 2
                ElseIf cmbperiodo.Text = "Semanal" Then
                    tothorasq = CDbl(lblhorasporsemana.Text)
                    nhorasextrasf.Value = CDbl(ho2)
                ElseIf cmbperiodo.Text = "Mensual" Then
                    nhorasextrasf.Value = ho2 * 4
                End If
            Else
                chkhorasextraf.CheckState = CheckState.Unchecked
                nhorasextrasf.Value = 0
            End If
            If chkhorasextraf.CheckState = CheckState.Checked Then
                ' Automatic overtime is paid at the numax2 rate, as are the additional hours
                ' below; only night hours use costo48a.
                lbltothorasestrasf.Text = My_Formati(Convert.ToDouble(nhorasextrasf.Value) * costo48, decTot, 0)
            Else
                lbltothorasestrasf.Text = 0
            End If


            If chkhorasadic.CheckState = CheckState.Checked Then
                lbltothorasadic.Text = My_Formati(Convert.ToDouble(nhorasextrasad.Value) * costo48, decTot, 0)
            Else
                lbltothorasadic.Text = 0
            End If
            If chkhorasadicnoche.CheckState = CheckState.Checked Then
                lbltothorasadicnoche.Text = My_Formati(Convert.ToDouble(nhorasextrasadnoche.Value) * costo48a, decTot, 0)
            Else
                lbltothorasadicnoche.Text = 0
            End If


            ' Extra days are paid at the plain daily cost, while holidays use the raised costoDia.
            If chkdiasadic.CheckState = CheckState.Checked Then
                lbltotdiasadic.Text = My_Formati(Convert.ToDouble(ndiasadic.Value) * costo52, decTot, 0)
            Else
                lbltotdiasadic.Text = 0
            End If
            If chkdiasfer.CheckState = CheckState.Checked Then
                lbltotdiasfer.Text = My_Formati(Convert.ToDouble(ndiasferi.Value) * costoDia, decTot, 0)
            Else
                lbltotdiasfer.Text = 0
            End If


            ' Bonus A days are paid at the bonus A amount, bonus A hours at costoHorassx, and
            ' bonus B days at the bonus B amount.
            If chkdiasbonoa.CheckState = CheckState.Checked Then
                lbltotdiasbonoa.Text = My_Formati(Convert.ToDouble(ndiasbonoA.Value) * costoBono1, decTot, 0)
            Else
                lbltotdiasbonoa.Text = 0
            End If

            If chkhorasbonoa.CheckState = CheckState.Checked Then
                lbltothorasbonoa.Text = My_Formati(Convert.ToDouble(nhorasbonoA.Value) * costoHorassx, decTot, 0)
            Else
                lbltothorasbonoa.Text = 0
            End If

            If chkdiasbonob.CheckState = CheckState.Checked Then
                lbltotdiasbonoB.Text = My_Formati(Convert.ToDouble(ndiasbonoB.Value) * costoBono2, decTot, 0)
            Else
                lbltotdiasbonoB.Text = 0
            End If

            ' Free-form amounts are forced to 0 when unchecked or non-numeric, so the sum below
            ' throws only if txtquincena or a label holds non-numeric text.
            If chkcomisiones.CheckState = CheckState.Checked Then
                If IsNumeric(txtcomisionesAll.Text) = False Then txtcomisionesAll.Text = 0
            Else
                txtcomisionesAll.Text = 0
            End If

            If chkbonificaciona.CheckState = CheckState.Checked Then
                If IsNumeric(txtbonificacionA.Text) = False Then txtbonificacionA.Text = 0
            Else
                txtbonificacionA.Text = 0
            End If

            If chkbonificacionb.CheckState = CheckState.Checked Then
                If IsNumeric(txtbonificacionB.Text) = False Then txtbonificacionB.Text = 0
            Else
                txtbonificacionB.Text = 0
            End If


            ' Gross pay is the period base in txtquincena plus every earning line read back from
            ' the labels just written. For example, a base of 500 plus 120 overtime plus 30
            ' commissions gives 650.
            totSueldoQ = CDbl(txtquincena.Text) + CDbl(lbltothorasestrasf.Text) + CDbl(lbltothorasadicnoche.Text) + CDbl(lbltothorasadic.Text) +
                CDbl(lbltotdiasfer.Text) + CDbl(lbltotdiasbonoa.Text) + CDbl(lbltothorasbonoa.Text) +
                CDbl(lbltotdiasbonoB.Text) + CDbl(txtcomisionesAll.Text) + CDbl(lbltotdiasadic.Text) +
                CDbl(txtbonificacionA.Text) + CDbl(txtbonificacionB.Text)

            lbltotalcargosr.Text = My_Formati(totSueldoQ, decTot, 1)

            ' When the text differs, writing txtdescuentadeuda.Text raises its TextChanged, which
            ' calls this method again before the rest of this run finishes.
            If chkdescdeuda.CheckState = CheckState.Checked Then
                If IsNumeric(txtdescuentadeuda.Text) = False Then txtdescuentadeuda.Text = 0
            Else
                txtdescuentadeuda.Text = 0
            End If


            ' Absences use the unraised costs: 2 missed days at a daily cost of 20 deduct 40, and
            ' missed hours use costo53 with no overtime factor.
            If chkdiasfalta.CheckState = CheckState.Checked Then
                lbltotdiasfalta.Text = My_Formati(Convert.ToDouble(ndiasfaltados.Value) * costo52, decTot, 1)
            Else
                lbltotdiasfalta.Text = 0
            End If

            If chkhorasfalta.CheckState = CheckState.Checked Then
                lbltothorasfalta.Text = My_Formati(Convert.ToDouble(nhorasfaltadas.Value) * costo53, decTot, 1)
            Else
                lbltothorasfalta.Text = 0
            End If


            ' Rows 1 to 5 apply only when their lblnv amount is positive. The first character of
            ' the matching cmcal combo, read as a number, selects the RET_CALCULO mode, so text
            ' starting with a letter passes 0.
            If CDbl(lblnv1.Text) > 0 Then
                lbltotvalor1.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal1.Text, 1)), CDbl(lblnv1.Text), 0)
            Else
                lbltotvalor1.Text = 0
            End If

            If CDbl(lblnv2.Text) > 0 Then
                lbltotvalor2.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal2.Text, 1)), CDbl(lblnv2.Text), 0)
            Else
                lbltotvalor2.Text = 0
            End If

            If CDbl(lblnv3.Text) > 0 Then
                lbltotvalor3.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal3.Text, 1)), CDbl(lblnv3.Text), 0)
            Else
                lbltotvalor3.Text = 0
            End If


            If CDbl(lblnv4.Text) > 0 Then
                lbltotvalor4.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal4.Text, 1)), CDbl(lblnv4.Text), 0)
            Else
                lbltotvalor4.Text = 0
            End If


            If CDbl(lblnv5.Text) > 0 Then
                lbltotvalor5.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal5.Text, 1)), CDbl(lblnv5.Text), 0)
            Else
                lbltotvalor5.Text = 0
            End If


            ' Rows 6 to 8 are switched by their checkboxes instead. The amount typed in txpN is
            ' copied into lblnvN first, and unchecking zeroes both labels.
            If chkprv6.CheckState = CheckState.Checked Then
                lblnv6.Text = txp6.Text
                lbltotvalor6.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal6.Text, 1)), CDbl(lblnv6.Text), 0)
            Else
                lblnv6.Text = 0
                lbltotvalor6.Text = 0
            End If


            If chkprv7.CheckState = CheckState.Checked Then
                lblnv7.Text = txp7.Text
                lbltotvalor7.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal7.Text, 1)), CDbl(lblnv7.Text), 0)
            Else
                lblnv7.Text = 0
                lbltotvalor7.Text = 0
            End If


            If chkprv8.CheckState = CheckState.Checked Then
                lblnv8.Text = txp8.Text
                lbltotvalor8.Text = RET_CALCULO(Val(Microsoft.VisualBasic.Left(cmcal8.Text, 1)), CDbl(lblnv8.Text), 0)
            Else
                lblnv8.Text = 0
                lbltotvalor8.Text = 0
            End If

            If CDbl(lblnv9.Text) > 0 Then
                ' Row 9 is gated by lblnv9 but computed from txtislr with mode 1, not from its own
                ' label.
                lbltotvalor9.Text = RET_CALCULO(1, CDbl(txtislr.Text), 0)
            Else
                lbltotvalor9.Text = 0
            End If

            Dim totdescuentos As Double


            totdescuentos = CDbl(txtdescuentadeuda.Text) + CDbl(lbltotdiasfalta.Text) + CDbl(lbltothorasfalta.Text) + CDbl(lbltotvalor1.Text) +
                CDbl(lbltotvalor2.Text) + CDbl(lbltotvalor3.Text) + CDbl(lbltotvalor4.Text) + CDbl(lbltotvalor5.Text) +
                CDbl(lbltotvalor6.Text) + CDbl(lbltotvalor7.Text) + CDbl(lbltotvalor8.Text) + CDbl(lbltotvalor9.Text)


            ' The month-to-date figure is the new gross plus the amount already in
            ' txtacumulamonth. It is kept in Tag, so the visible text is not overwritten.
            txtacumulamonth.Tag = My_Formati(CDbl(lbltotalcargosr.Text) + CDbl(txtacumulamonth.Text), decTot, 1)

            lbltotaldeducr.Text = My_Formati(totdescuentos, decTot, 1)
            ' Net pay is gross minus deductions: 650 gross with 90 deducted leaves 560.
            lblapagar.Text = My_Formati(totSueldoQ - totdescuentos, decTot, 1)
        Catch ex As Exception
            ' Any conversion or range error stops the calculation midway. Labels already written
            ' keep their new values, and the user only sees this warning.
            MsgBox("¡Un error de valores ha ocurrido!", MsgBoxStyle.Exclamation, "Revise los Valores Introducidos")
        End Try
    End Sub
    ''' <summary>
    ''' Resets every receipt input and result to zero, then recalculates. Each reset of a control
    ''' with a handler fires that handler, so SumarReciboE may run several times along the way. The
    ''' final call gives one pass over the fully cleared state, while txtquincena and the cost
    ''' labels are left unchanged.
    ''' </summary>
    Public Sub ClearReciboE()
        lblnroRecibo.Text = ""
        chkhorasextraf.CheckState = CheckState.Unchecked
        nhorasextrasf.Value = 0
        chkhorasadic.CheckState = CheckState.Unchecked
        nhorasextrasad.Value = 0
        chkhorasadicnoche.CheckState = CheckState.Unchecked
        nhorasextrasadnoche.Value = 0
        chkdiasfer.CheckState = CheckState.Unchecked
        ndiasferi.Value = 0
        chkdiasbonoa.CheckState = CheckState.Unchecked
        ndiasbonoA.Value = 0
        chkdiasbonob.CheckState = CheckState.Unchecked
        ndiasbonoB.Value = 0
        chkhorasbonoa.CheckState = CheckState.Unchecked
        nhorasbonoA.Value = 0
        chkdiasadic.CheckState = CheckState.Unchecked
        ndiasadic.Value = 0

        chkcomisiones.CheckState = CheckState.Unchecked
        txtcomisionesAll.Text = 0
        chkbonificaciona.CheckState = CheckState.Unchecked
        txtbonificacionA.Text = 0
        chkbonificacionb.CheckState = CheckState.Unchecked
        txtbonificacionB.Text = 0
        chkdescdeuda.CheckState = CheckState.Unchecked
        txtdescuentadeuda.Text = 0
        chkdiasfalta.CheckState = CheckState.Unchecked
        ndiasfaltados.Value = 0

        chkhorasfalta.CheckState = CheckState.Unchecked
        nhorasfaltadas.Value = 0

        chkprv6.CheckState = CheckState.Unchecked
        chkprv7.CheckState = CheckState.Unchecked
        chkprv8.CheckState = CheckState.Unchecked
        lblvalor1.Text = ""
        lblvalor2.Text = ""
        lblvalor3.Text = ""
        lblvalor4.Text = ""
        lblvalor5.Text = ""
        lblvalor9.Text = ""
        ' Zeroing lblnv1 to lblnv5 makes deduction rows 1 to 5 fall to 0 in the recalculation.
        lblnv1.Text = 0
        lblnv2.Text = 0
        lblnv3.Text = 0
        lblnv4.Text = 0
        lblnv5.Text = 0
        lblnv6.Text = 0
        lblnv7.Text = 0
        lblnv8.Text = 0
        lbltotdiasfalta.Text = 0
        lbltothorasfalta.Text = 0
        lbltotvalor1.Text = 0
        lbltotvalor2.Text = 0
        lbltotvalor3.Text = 0
        lbltotvalor4.Text = 0
        lbltotvalor5.Text = 0
        lbltotvalor6.Text = 0
        lbltotvalor7.Text = 0
        lbltotvalor8.Text = 0
        lbltotvalor9.Text = 0
        lblsueldobas.Text = 0
        lbltothorasestrasf.Text = 0
        lbltothorasadic.Text = 0
        lbltothorasadicnoche.Text = 0
        lbltotdiasfer.Text = 0
        lbltotdiasbonoa.Text = 0
        lbltotdiasbonoB.Text = 0
        lbltothorasbonoa.Text = 0
        lbltotdiasadic.Text = 0
        lbltotalcargosr.Text = 0
        lbltotaldeducr.Text = 0
        lblapagar.Text = 0
        SumarReciboE()
        Me.Text = "Nómina de Empleados"
    End Sub
    Private Sub ne1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nhorasextrasf.ValueChanged
        SumarReciboE()
    End Sub
    Private Sub che2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkhorasadic.CheckedChanged
        ' In a single-line If, both statements after Else belong to the Else branch. Unchecking
        ' therefore disables the box and zeroes it, and the zero fires ne2_ValueChanged, which
        ' recomputes the receipt.
        If chkhorasadic.CheckState = CheckState.Checked Then nhorasextrasad.Enabled = True Else nhorasextrasad.Enabled = False : nhorasextrasad.Value = 0
    End Sub
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter searches employees by the typed text and moves focus to the grid only when the
        ' search returns rows.
        If e.KeyChar = Chr(13) Then
            Listar_Empleados(TextBox1.Text)
            If db1.Rows.Count > 0 Then db1.Focus()
        End If
    End Sub
    Private Sub che6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkcomisiones.CheckedChanged
        ' CheckState converts implicitly to Boolean: Unchecked (0) disables the box, while Checked
        ' or Indeterminate enables it. Unchecking also clears the amount, and SumarReciboE zeroes
        ' it too, so either path leaves 0.
        txtcomisionesAll.Enabled = chkcomisiones.CheckState
        If chkcomisiones.CheckState = CheckState.Unchecked Then txtcomisionesAll.Text = 0
    End Sub
    Private Sub che8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbonificaciona.CheckedChanged
        txtbonificacionA.Enabled = chkbonificaciona.CheckState
        If chkbonificaciona.CheckState = CheckState.Unchecked Then txtbonificacionA.Text = 0
    End Sub

    Private Sub che9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbonificacionb.CheckedChanged
        txtbonificacionB.Enabled = chkbonificacionb.CheckState
        If chkbonificacionb.CheckState = CheckState.Unchecked Then txtbonificacionB.Text = 0
    End Sub

    Private Sub chk6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkdescdeuda.CheckedChanged
        txtdescuentadeuda.Enabled = chkdescdeuda.CheckState
        If chkdescdeuda.CheckState = CheckState.Unchecked Then txtdescuentadeuda.Text = 0
    End Sub

    Private Sub Txtdesp1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdescuentadeuda.KeyPress
        ' A period or comma is first mapped through Cambiadecimales. After that only digits,
        ' Backspace (8), Enter (13), comma (44) and period (46) pass; any other key becomes
        ' Chr(0), so it is not typed.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = Chr(8) OrElse e.KeyChar = Chr(13) OrElse e.KeyChar = Chr(44) OrElse e.KeyChar = Chr(46) Then

        Else
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub Txtdesp1_LostFocus(sender As Object, e As EventArgs) Handles txtdescuentadeuda.LostFocus
        ' Leaving the box turns non-numeric text into 0 and checks the amount against the debt in
        ' txtdeuda. An excess only warns and returns focus; the amount itself stays.
        If Not IsNumeric(txtdescuentadeuda.Text) Then txtdescuentadeuda.Text = 0

        If CDbl(txtdescuentadeuda.Text) > CDbl(txtdeuda.Text) Then
            MsgBox("¡No puede descontar un valor mayor a la deuda!", MsgBoxStyle.Exclamation, "Deuda Total " & Mone.ToString & " " & txtdeuda.Text)
            txtdescuentadeuda.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns True for Mensual, for any Quincenal period other than 1, and for Semanal period 4.
    ''' Period 0 returns False, and a period type matching no branch falls through to the default
    ''' False; for example, Semanal period 3 gives False.
    ''' </summary>
    Private Function TodoPal_Ultimo() As Boolean

        If Val(lblperiodo.Text) = 0 Then Return False


        If cmbperiodo.Text = "Mensual" Then
            Return True
        ElseIf cmbperiodo.Text = "Quincenal" Then
            If Val(lblperiodo.Text) = 1 Then
                Return False
            Else
                Return True
            End If
        ElseIf cmbperiodo.Text = "Semanal" Then

            If Val(lblperiodo.Text) = 4 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Each of these ValueChanged handlers recomputes the receipt after its count changes.
    ''' </summary>
    Private Sub ne2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nhorasextrasad.ValueChanged
        SumarReciboE()
    End Sub

    Private Sub ne3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ndiasferi.ValueChanged
        SumarReciboE()
    End Sub

    Private Sub ne4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ndiasbonoA.ValueChanged
        SumarReciboE()
    End Sub

    Private Sub ne5_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nhorasbonoA.ValueChanged
        SumarReciboE()
    End Sub
    Private Sub nca1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ndiasfaltados.ValueChanged
        SumarReciboE()
    End Sub
    Private Sub nca2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nhorasfaltadas.ValueChanged
        SumarReciboE()
    End Sub

    ''' <summary>
    ''' Every change to the debt discount, including the zeros SumarReciboE itself writes,
    ''' recomputes the receipt.
    ''' </summary>
    Private Sub Txtdesp1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtdescuentadeuda.TextChanged
        SumarReciboE()
    End Sub

    ''' <summary>
    ''' Applies the same key filter as the debt discount box, for the commissions amount.
    ''' </summary>
    Private Sub Txtne6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcomisionesAll.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        If (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = Chr(8) OrElse e.KeyChar = Chr(13) OrElse e.KeyChar = Chr(44) OrElse e.KeyChar = Chr(46) Then

        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub db1_Click(sender As System.Object, e As System.EventArgs) Handles db1.Click
        ' Guards against an empty grid, then stores the current row index in Slrow.
        If db1.Rows.Count = 0 Then Exit Sub
        Dim r As Integer = db1.CurrentRow.Index

        Slrow = r

    End Sub
#End Region

End Class
