' Handles the salary-profile part of the employee form: editing and deleting profiles, packing
' receipt values and printing the receipt, exporting and printing the employee list, and
' recalculating when receipt inputs change. The selected profile's numeric id is read from
' lblidsueldos. Its key is built the same way in the edit and delete paths (id, a dash, then the
' upper-cased detail, cut to 30 characters), and it is matched against the employee records'
' salary text. Inputs that change the receipt call SumarReciboE. The enabled state of tlsalvar and
' Btnpagar1 decides whether printing or export can run.
Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Val returns 0 for empty or non-numeric text, so the menu item does nothing until a
        ' profile id is shown.
        If Not Val(Me.lblidsueldos.Text) = 0 Then
            Me.btnadd.Enabled = True
            Me.tlnew.Enabled = False
            Me.tlkill.Enabled = False
            Me.tledit.Enabled = False
            Me.dbsueldoslist.Enabled = False
            Me.gpsueldo.Enabled = True
            ' The flag is set to 2 and is read outside these handlers.
            nuevosueldo = 2
            ' The Tag keeps the key the profile had before editing. For example, id 12 and detail
            ' "base" give "12-BASE".
            Me.txtdetallesueldo.Tag = Microsoft.VisualBasic.Left(Val(Me.lblidsueldos.Text) & "-" & Me.txtdetallesueldo.Text.ToUpper, 30)
            Me.txtdetallesueldo.Focus()
        End If
    End Sub

    Private Sub EliminarSueldoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarSueldoToolStripMenuItem.Click
        If Not Val(Me.lblidsueldos.Text) = 0 Then
            Dim pregunta As String
            pregunta = MsgBox("¿Desea Eliminar el sueldo " & Me.txtdetallesueldo.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Eliminar Sueldo")
            If pregunta = vbNo Then
                Exit Sub
            End If
            ' The key is built exactly as in the edit handler. The check also returns True when
            ' its query fails, so a failed check blocks the delete in the same way a linked
            ' employee does.
            If RevisarInEmployes(Microsoft.VisualBasic.Left(Val(Me.lblidsueldos.Text) & "-" & Me.txtdetallesueldo.Text.ToUpper, 30)) = True Then
                MsgBox("¡No puede eliminar este sueldo ya que esta vinculado con algún empleado!", MsgBoxStyle.Exclamation, "Debe Desvincular sueldo de empleado antes de eliminar")
                Exit Sub
            End If
            ' The row is deleted by numeric id only. On success, the list is reloaded, the delete
            ' button is disabled and the fields are cleared, in that order.
            If CrearVarios("DELETE FROM emprofile where emprid=" & Val(Me.lblidsueldos.Text) & ";", 0) = True Then
                MsgBox("¡Sueldo Eliminado Satisfactoriamente!", MsgBoxStyle.Information, "Eliminación de Perfiles de Sueldo")
                Listar_Perfiles()
                Me.tlkill.Enabled = False
                sueldoclear()
            Else
                MsgBox("¡Petición no realizada!", MsgBoxStyle.Information, "Error al Eliminar")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when at least one employee row holds exactly bfind, and also when the query
    ''' fails, so a failed query is never read as "not assigned". It returns False when the
    ''' connection fails.
    ''' </summary>
    Public Function RevisarInEmployes(bfind As String) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = True Then
            Return False
        End If
        ' MyCommand, MyAdapter, MyData and CoN are shared members, so each call rebuilds the table
        ' and rebinds the command before using them.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select emsueldotxt from employes where emsueldotxt=@bfind;"
        ' Clearing the parameters drops any that an earlier query left on the shared command.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim datas As Boolean = False
            If MyData.Rows.Count > 0 Then
                datas = True
            End If
            ' The connection is closed on both the success path and the failure path before the
            ' function returns.
            CN_Close(CoN)
            Return datas
        Catch ex As Exception
            CN_Close(CoN)
            Return True
        End Try
    End Function

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles ndiasbonoB.ValueChanged
        SumarReciboE()
    End Sub

    Private Sub chkdiasbonob_CheckedChanged(sender As Object, e As EventArgs) Handles chkdiasbonob.CheckedChanged
        If Me.chkdiasbonob.CheckState = CheckState.Checked Then
            Me.ndiasbonoB.Enabled = True
        Else
            Me.ndiasbonoB.Enabled = False
            ' Resetting the value to 0 raises ValueChanged when the value was not already 0, and
            ' that handler recalculates the receipt.
            Me.ndiasbonoB.Value = 0
        End If
    End Sub

    Private Sub btnimprimirrecibo_Click(sender As Object, e As EventArgs) Handles btnimprimirrecibo.Click
        ' Printing runs only when both the pay button and the save button are disabled.
        If Me.Btnpagar1.Enabled = True Then Exit Sub
        If Me.tlsalvar.Enabled = True Then Exit Sub
        ' The two labels are filled first, so the print call sees the current values.
        PreprarDatosRecibo()
        Print_Recibo(True)
    End Sub
    Public Sub PreprarDatosRecibo()
        ' Twenty fields are joined with "£" in a fixed order. Their meaning comes only from their
        ' position, so a "£" typed into any text field would shift every field after it.
        Me.lbltcargos.Text = Me.txtquincena.Text & "£" & Me.nhorasextrasf.Value & "£" & Me.lbltothorasestrasf.Text & "£" & Me.nhorasextrasad.Value & "£" & Me.lbltothorasadic.Text & "£" & Me.ndiasferi.Value & "£" & Me.lbltotdiasfer.Text & "£" & Me.ndiasbonoA.Value & "£" & Me.lbltotdiasbonoa.Text & "£" & Me.nhorasbonoA.Value & "£" & Me.lbltothorasbonoa.Text & "£" & Me.txtcomisionesAll.Text & "£" & Me.ndiasbonoB.Value & "£" & Me.lbltotdiasbonoB.Text & "£" & Me.ndiasadic.Value & "£" & Me.lbltotdiasadic.Text & "£" & Me.txtbonificacionA.Text & "£" & Me.txtbonificacionB.Text & "£" & Me.nhorasextrasadnoche.Value & "£" & Me.lbltothorasadicnoche.Text
        ' Twenty-three fields: the debt discount, then the missed days and hours with their
        ' totals, then nine pairs of lblnv and lbltotvalor.
        Me.lbltdeduc.Text = Me.txtdescuentadeuda.Text & "£" & Me.ndiasfaltados.Value & "£" & Me.lbltotdiasfalta.Text & "£" & Me.nhorasfaltadas.Value & "£" & Me.lbltothorasfalta.Text & "£" & Me.lblnv1.Text & "£" & Me.lbltotvalor1.Text & "£" & Me.lblnv2.Text & "£" & Me.lbltotvalor2.Text & "£" & Me.lblnv3.Text & "£" & Me.lbltotvalor3.Text & "£" & Me.lblnv4.Text & "£" & Me.lbltotvalor4.Text & "£" & Me.lblnv5.Text & "£" & Me.lbltotvalor5.Text & "£" & Me.lblnv6.Text & "£" & Me.lbltotvalor6.Text & "£" & Me.lblnv7.Text & "£" & Me.lbltotvalor7.Text & "£" & Me.lblnv8.Text & "£" & Me.lbltotvalor8.Text & "£" & Me.lblnv9.Text & "£" & Me.lbltotvalor9.Text
    End Sub

    ''' <summary>
    ''' The receipt panel, both date pickers, the cancel button and the pay button are switched on
    ''' or off together.
    ''' </summary>
    Public Sub BloquearPanelesdeRecibo(trueo As Boolean)
        Me.pnlrecibo.Enabled = trueo
        Me.deldate.Enabled = trueo
        Me.aldate.Enabled = trueo
        Me.btnnocancel.Enabled = trueo
        Me.Btnpagar1.Enabled = trueo
    End Sub
    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub ExportarListaDeEmpleadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarListaDeEmpleadosToolStripMenuItem.Click
        ' Export is skipped while the save button is enabled or when the grid has no rows.
        If tlsalvar.Enabled = True Then Exit Sub
        If Me.db1.Rows.Count = 0 Then Exit Sub
        Dim dialog1 As New SaveFileDialog
        dialog1.Title = "Exportar Listado de Empleados"
        dialog1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If dialog1.ShowDialog() = DialogResult.OK Then
                ' A tab is passed as the delimiter whichever file type the user picks.
                If ExportarReporteS(Me.db1, "Listado de Empleados", dialog1.FileName, "", vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ImprimirListaDeEmpeadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirListaDeEmpeadosToolStripMenuItem.Click
        If tlsalvar.Enabled = True Then Exit Sub
        If Me.lblestado.Text = "Preparando Recibo" Then Exit Sub
        If Me.db1.Rows.Count = 0 Then Exit Sub
        ' These are parallel arrays with eight entries each, one per index listed in lblcommand.
        Dim lblcommand(), blcommand(), xi(), yi() As Integer
        Dim fitodata As Boolean = False
        Dim lenlibredata() As String
        Dim xfinal() As Integer
        Dim ptoprint As New OpcionPrint
        lblcommand = {0, 1, 2, 3, 4, 5, 6, 7}
        blcommand = {80, 250, 100, 100, 100, 200, 100, 100}
        xi = {10, 90, 255, 105, 105, 105, 205, 105}
        yi = {0, 0, 0, 1, 0, 0, 0, 1}
        lenlibredata = {"", "", "", "", "", "", "", ""}
        xfinal = {10, 90, 205, 105, 105, 105, 205, 105}
        ' The last row index is passed as Count - 1.
        ptoprint.MadeReportPrinted(True, Me.db1, Me.db1.Rows.Count - 1, "Listado de Empleados", "", 7, 8, True, lblcommand, blcommand, xi, yi, lenlibredata, xfinal, 0, True)
    End Sub

    Private Sub deldate_ValueChanged(sender As Object, e As EventArgs) Handles deldate.ValueChanged
        ' Only a change the user makes while the picker has focus triggers a recalculation.
        ' Changes made in code are ignored here.
        If Not deldate.Focused = True Then Exit Sub
        SumarReciboE()
    End Sub

    Private Sub nhorasextrasadnoche_ValueChanged(sender As Object, e As EventArgs) Handles nhorasextrasadnoche.ValueChanged
        SumarReciboE()
    End Sub

    Private Sub chkhorasadicnoche_CheckedChanged(sender As Object, e As EventArgs) Handles chkhorasadicnoche.CheckedChanged
        If Me.chkhorasadicnoche.CheckState = CheckState.Checked Then
            Me.nhorasextrasadnoche.Enabled = True
        Else
            Me.nhorasextrasadnoche.Enabled = False
            ' As with bonus B, turning off the night hours sets them to 0, and that change
            ' recalculates the receipt.
            Me.nhorasextrasadnoche.Value = 0
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
