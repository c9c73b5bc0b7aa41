' Computes payroll deduction amounts for an employee form, filters keystrokes in its numeric text
' boxes, and fills the employee grid from the `employes` table. RET_CALCULO reads the salary,
' charges, accumulated and period controls on the form, and calls QUANTYmONDAY to count the
' Mondays in the month of the date in deldate. It passes each intermediate value through
' My_Formati with decTot. Seventeen key handlers share one digit-and-separator filter.
' Listar_Empleados opens the connection with ConectaLe, then runs a query through the reused
' MyCommand, MyAdapter and MyData objects. It closes the connection on both the success path and
' the error path.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    Private Function RET_CALCULO(ByVal ETIPE As Short, ByVal EFACT As Double, ByVal EMULTIPLO As Double) As Double
        Dim resultema As Double = 0
        ' Marks type 4, whose base depends on lbltotalcargosr rather than the salary, so it can
        ' only be computed once the period branch is known.
        Dim tomanotatunomina As Boolean = False

        Dim TotalHN As Double = 0


        If ETIPE = 1 Then
            ' Multiplying txtsueldo.Text relies on Visual Basic's implicit string-to-Double
            ' conversion, so non-numeric text throws InvalidCastException.
            TotalHN = My_Formati(txtsueldo.Text * EFACT / 100, decTot, 0)

        ElseIf ETIPE = 2 Then
            ' EFACT is ignored here; a salary of 1000 gives 30.
            TotalHN = My_Formati(txtsueldo.Text * 3 / 100, decTot, 0)

        ElseIf ETIPE = 3 Then
            ' Example: salary 1000, EFACT 4, a month with 4 Mondays gives 1000 × 12 / 52 ≈ 230.77,
            ' × 0.04 ≈ 9.23, × 4 ≈ 36.92 before My_Formati.
            TotalHN = My_Formati(txtsueldo.Text * 12 / 52 * (EFACT / 100) * QUANTYmONDAY(deldate.Text), decTot, 0)

        ElseIf ETIPE = 4 Then
            ' Type 4 leaves TotalHN at zero here; the branches below overwrite it.
            TotalHN = 0
            tomanotatunomina = True

        End If

        If chkdivide.CheckState = CheckState.Checked Then
            If tomanotatunomina Then
                If cmbperiodo.Text = "Mensual" Then
                    ' Monthly type 4: EFACT percent of the charges label, e.g. charges 800 with
                    ' EFACT 5 gives 40.
                    TotalHN = My_Formati(lbltotalcargosr.Text * EFACT / 100, decTot, 0)
                    resultema = My_Formati(TotalHN, decTot, 0)

                ElseIf cmbperiodo.Text = "Quincenal" Then
                    'caso de que me pidan primera quincena
                    Dim parcial1 As Double = My_Formati(txtsueldo.Text / 2, decTot, 0)
                    ' parcial1 plus parcial2 equals lbltotalcargosr apart from My_Formati applied
                    ' to each part. The fortnightly result is therefore EFACT percent of the
                    ' charges, e.g. salary 1000 and charges 800 give 500 + 300 = 800.
                    Dim parcial2 As Double = My_Formati(lbltotalcargosr.Text - parcial1, decTot, 0)

                    TotalHN = My_Formati(((parcial1 + parcial2) * EFACT / 100), decTot, 0)
                    resultema = My_Formati(TotalHN, decTot, 0)
                ElseIf cmbperiodo.Text = "Semanal" Then
                    ' The weekly variant splits off salary divided by the Monday count instead of
                    ' half the salary; the sum again reduces to the charges figure.
                    Dim parcial1 As Double = My_Formati(txtsueldo.Text / QUANTYmONDAY(deldate.Text), decTot, 0)
                    Dim parcial2 As Double = My_Formati(lbltotalcargosr.Text - parcial1, decTot, 0)
                    TotalHN = My_Formati(((parcial1 + parcial2) * EFACT / 100), decTot, 0)
                    resultema = My_Formati(TotalHN, decTot, 0)
                End If
            Else
                ' Non-type-4 amounts are divided per period. Monthly keeps TotalHN, fortnightly
                ' halves it, and weekly divides by the Monday count, e.g. 36.92 over 4 Mondays ≈
                ' 9.23.
                If cmbperiodo.Text = "Mensual" Then
                    resultema = My_Formati(TotalHN, decTot, 0)

                ElseIf cmbperiodo.Text = "Quincenal" Then
                    resultema = My_Formati(TotalHN / 2, decTot, 0)

                ElseIf cmbperiodo.Text = "Semanal" Then
                    resultema = My_Formati(TotalHN / QUANTYmONDAY(deldate.Text), decTot, 0)

                End If
            End If
        Else
            If TodoPal_Ultimo() Then
                If tomanotatunomina Then
                    If cmbperiodo.Text = "Mensual" Then
                        TotalHN = My_Formati(lbltotalcargosr.Text * EFACT / 100, decTot, 0)
                        resultema = My_Formati(TotalHN, decTot, 0)
                    ElseIf cmbperiodo.Text = "Quincenal" Then
                        ' Fortnightly and weekly add txtacumulamonth to the current charges, so
                        ' the percentage covers the month's total; CDbl throws on non-numeric
                        ' text.
                        TotalHN = My_Formati((CDbl(lbltotalcargosr.Text) + CDbl(txtacumulamonth.Text)) * EFACT / 100, decTot, 0)
                        resultema = My_Formati(TotalHN, decTot, 0)
                    ElseIf cmbperiodo.Text = "Semanal" Then
                        TotalHN = My_Formati((CDbl(lbltotalcargosr.Text) + CDbl(txtacumulamonth.Text)) * EFACT / 100, decTot, 0)
                        resultema = My_Formati(TotalHN, decTot, 0)
                    End If
                Else
                    ' Every period returns the whole TotalHN, because the full amount is taken in
                    ' this single run.
                    If cmbperiodo.Text = "Mensual" Then
                        resultema = My_Formati(TotalHN, decTot, 0)

                    ElseIf cmbperiodo.Text = "Quincenal" Then
                        resultema = My_Formati(TotalHN, decTot, 0)

                    ElseIf cmbperiodo.Text = "Semanal" Then
                        resultema = My_Formati(TotalHN, decTot, 0)

                    End If
                End If
            End If
        End If


        ' The result is 0 when ETIPE is outside 1–4, or when cmbperiodo.Text matches none of the
        ' three literal period names.
        Return resultema

    End Function
    ''' <summary>
    ''' CDate parses mideldat using the current culture and throws on unparsable text. The method
    ''' walks from day 1 to the first Monday, then steps by 7 days, counting while the date stays in
    ''' the same month. The result is 4 or 5; a 31-day month starting on Monday counts days 1, 8,
    ''' 15, 22 and 29, giving 5. Callers divide by it, and it cannot be 0.
    ''' </summary>
    Private Shared Function QUANTYmONDAY(ByVal mideldat As String) As Integer
        Dim iCountDelLunes As Integer = 0
        Dim Fechadehoy As Date
        Fechadehoy = CDate(mideldat)
        Dim mes_actual As Integer = Fechadehoy.Month
        Dim fechaPrimerLunes As Date = New Date(Fechadehoy.Year, mes_actual, 1)
        ' Runs at most six times, because a Monday falls within the first seven days.
        While fechaPrimerLunes.DayOfWeek <> DayOfWeek.Monday
            fechaPrimerLunes = fechaPrimerLunes.AddDays(1)
        End While
        'Encontrar contar todos los lunes
        For i As Integer = 0 To 5
            Dim lunesDelMes As Date = fechaPrimerLunes.AddDays(7 * i)
            If lunesDelMes.Month = mes_actual Then
                iCountDelLunes = iCountDelLunes + 1
            Else
                Exit For
            End If
        Next
        Return iCountDelLunes
    End Function
#Region "teclesbuddsy"
    ''' <summary>
    ''' Filter for txtsueldobase. Cambiadecimales returns a character code for '.' or ',', and Chr
    ''' turns it back into the separator to use. Backspace, Enter, separators and digits pass
    ''' through. Any other key is blanked by assigning an empty string to KeyChar. Enter then moves
    ''' focus to ndiasxsemana.
    ''' </summary>
    Private Sub Txs1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsueldobase.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

        If e.KeyChar = ChrW(Keys.Enter) Then
            ndiasxsemana.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Txp1–Txp8 and Txa1–Txa8 repeat the same filter without Enter navigation. A change to the
    ''' allowed keys has to be copied into all sixteen handlers and into Txs1_KeyPress.
    ''' </summary>
    Private Sub Txp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa1.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp6.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa6.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp7.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa7.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txp8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txp8.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    Private Sub Txa8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txa8.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case ChrW(Keys.Back), ChrW(Keys.Enter), ".", ","
            Case Else
                If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
                Else
                    e.KeyChar = ""
                End If
        End Select

    End Sub
    ''' <summary>
    ''' No character filtering here; Enter only moves focus to txtrif.
    ''' </summary>
    Private Sub Txtnombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnombre.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtrif.Focus()
        End If
    End Sub
#End Region
#Region "Listar Empleados"
    ''' <summary>
    ''' Rebuilds the grid columns on every call, so headers pick up the current IDpais and Mone
    ''' values. Column 0, headed by IDpais, holds emrif. An empty bfindo lists every employee.
    ''' Returns True only when at least one row was loaded.
    ''' </summary>
    Private Function Listar_Empleados(ByVal bfindo As String) As Boolean
        db1.Columns.Clear()
        db1.Rows.Clear()

        db1.Columns.Add(0, IDpais.ToString)
        db1.Columns.Add(1, "Nombre")
        db1.Columns.Add(2, "Teléfono")
        db1.Columns.Add(3, "Sueldo Mensual " + Mone.ToString)
        db1.Columns.Add(4, "Periodo de Pago")
        db1.Columns.Add(5, "Periodo Actual")
        db1.Columns.Add(6, "Fecha Ult. Pago")
        db1.Columns.Add(7, "Ultimo Pago x " + Mone.ToString)


        db1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(0).Width = 80
        db1.Columns(1).Width = 180
        db1.Columns(3).Width = 100
        db1.Columns(4).Width = 100
        db1.Columns(5).Width = 100

        ' Exit Function returns the Boolean default False, leaving the grid with headers and no
        ' rows.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Function
        End If
        Dim filtro As String = ""
        ' MyCommand is reused across queries, so earlier parameters are cleared before @bfindo is
        ' added or the unfiltered query runs.
        MyCommand.Parameters.Clear()
        If bfindo <> "" Then
            filtro = " where emnombre like @bfindo"
            ' The search text is bound as a parameter and wrapped in % on both sides, so it
            ' matches anywhere in emnombre. Any % or _ the user types also acts as a LIKE
            ' wildcard.
            MyCommand.Parameters.AddWithValue("@bfindo", "%" + bfindo + "%")
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Rows come back sorted by emnombre, which sets the grid order.
        MyCommand.CommandText =
            "select emnombre,emrif,emtelefono,emsueldobase,emdeudaactual,emperiod,emperi1,emfechacobro,emafavor from employes" + filtro + " order by emnombre asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)


            db1.Rows.Clear()
            Dim ContaEmpleados As Integer = 0
            If MyData.Rows.Count > 0 Then
                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' Amounts pass through Reemplazardecimales before My_Formati with mode 1, and
                    ' the stored date goes through FechaFormatedCustomFromYMD. The name is
                    ' upper-cased only for display.
                    db1.Rows.Add(
                        MyData.Rows(i).Item("emrif").ToString,
                        MyData.Rows(i).Item("emnombre").ToString.ToUpper,
                         MyData.Rows(i).Item("emtelefono").ToString,
                        My_Formati(Reemplazardecimales(MyData.Rows(i).Item("emsueldobase").ToString), decTot, 1),
                         MyData.Rows(i).Item("emperiod").ToString,
                         MyData.Rows(i).Item("emperi1").ToString,
                        FechaFormatedCustomFromYMD(MyData.Rows(i).Item("emfechacobro").ToString),
                        My_Formati(Reemplazardecimales(MyData.Rows(i).Item("emafavor").ToString), decTot, 1)
                        )
                    ContaEmpleados = ContaEmpleados + 1

                Next
            End If
            ' The count of loaded employees is written to lbltotalsueldosre through implicit
            ' Integer-to-String conversion.
            lbltotalsueldosre.Text = ContaEmpleados
            CN_Close(CoN)
            If ContaEmpleados > 0 Then
                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            ' Any failure, including one while formatting a row, closes the connection and returns
            ' False. Rows added before the failure stay in the grid.
            CN_Close(CoN)

            Return False
        End Try

    End Function
#End Region
End Class
