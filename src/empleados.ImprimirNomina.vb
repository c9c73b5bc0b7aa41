' Handles the payroll and receipt side of the employees form: printing or previewing a pay
' receipt, reopening a saved receipt picked from the history grid, recalculating the receipt when
' its inputs change, starting an employee loan, and searching, totalling, exporting and printing
' the payroll grid. The history grid dbhis and the payroll grid dbnomina keep their selected row
' in slrow1 and Slrow2 through click and key handlers, and laccion2 reads slrow1 from these
' handlers. Most actions do nothing while tlsalvar is enabled or lblestado reads "Preparando
' Recibo". SumaNomina must run after Abrir_Nomina has filled dbnomina, because export and print
' read the total labels it fills.
Imports System.Xml
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iNorma True shows the printer dialog and prints only if the user confirms; False opens a
    ''' preview instead. page1 is set to 1 before the job starts, and EmpleadoYo is attached to
    ''' PrintPage on the new document, so it draws every page of this job.
    ''' </summary>
    Private Sub Print_Recibo(ByVal iNorma As Boolean)
        Dim tmppagconfig As New Printing.PageSettings
        Dim docs As New Printing.PrintDocument
        docs.DefaultPageSettings = tmppagconfig
        Try
            page1 = 1
            AddHandler docs.PrintPage, AddressOf EmpleadoYo
            If iNorma Then  'Se manda a imprimir directamente
                Dim pd1 As New PrintDialog
                pd1.UseEXDialog = True
                pd1.Document = docs
                Dim dr1 As DialogResult = pd1.ShowDialog
                If dr1 = Windows.Forms.DialogResult.OK Then
                    ' StandardPrintController prints without the progress window that the default
                    ' print controller shows.
                    docs.PrintController = New Drawing.Printing.StandardPrintController
                    docs.Print()
                End If
            Else
                Dim pd1 As New PrintPreviewDialog
                pd1.Document = docs
                pd1.ShowDialog()
                ' Only the preview branch disposes the dialog and the document.
                pd1.Dispose()
                docs.Dispose()
            End If
        Catch ex As Exception
            ' Any failure while printing or previewing is shown to the user as its message text
            ' and is not passed on.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Pressing Enter in the start date moves focus to the end date, so the range can be keyed in
    ''' order.
    ''' </summary>
    Private Sub deldate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles deldate.KeyPress
        If e.KeyChar = Chr(13) Then aldate.Focus()
    End Sub
    ''' <summary>
    ''' slrow1 is updated on key up as well as on click, so arrow-key moves through dbhis also
    ''' change the row that laccion2 opens. An empty grid leaves slrow1 as it was.
    ''' </summary>
    Private Sub dbhis_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dbhis.KeyUp
        If dbhis.Rows.Count = 0 Then Exit Sub
        slrow1 = dbhis.CurrentRow.Index
    End Sub

    Private Sub dbhis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbhis.Click
        If dbhis.Rows.Count = 0 Then Exit Sub
        slrow1 = dbhis.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Double-click and Enter both open the selected receipt through laccion2.
    ''' </summary>
    Private Sub dbhis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbhis.DoubleClick
        If dbhis.Rows.Count = 0 Then Exit Sub
        laccion2()
    End Sub

    Private Sub dbhis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dbhis.KeyPress
        If e.KeyChar = Chr(13) Then
            If dbhis.Rows.Count = 0 Then Exit Sub
            laccion2()
        End If
    End Sub
    ''' <summary>
    ''' Reopens the receipt in row slrow1 of dbhis. The file path is RutaMain plus EmpFolder, the
    ''' fixed subfolders, "Recip", txtrif without hyphens and the numeric value of column 5. For
    ''' example, txtrif "J-1234" and column 5 "57" give "RecipJ123457.xml". A column value that is
    ''' not numeric gives 0 through Val.
    ''' </summary>
    Private Sub laccion2()
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        If dbhis.RowCount = 0 Then Exit Sub
        Dim rutarecibo As String = ""
        ' Val followed by CStr drops leading zeros and trailing text from the receipt number, so
        ' "0057" and "57" lead to the same file name.
        rutarecibo = RutaMain.ToString + EmpFolder + "Cuentas\Employs\" + "Recip" + Replace(txtrif.Text, "-", "") + CStr(Val(dbhis.Item(5, slrow1).Value)) + ".xml"
        If My.Computer.FileSystem.FileExists(rutarecibo) Then
            ' When Abrir_ReciboPagoXml reports success, the grid's columns 2, 3 and 4 fill the
            ' charges, deductions and amount-to-pay labels. The second tab opens, and paying,
            ' cancelling and both date pickers are disabled, so only reprinting stays available
            ' for an existing receipt.
            If Abrir_ReciboPagoXml(Val(dbhis.Item(5, slrow1).Value), txtrif.Text) = True Then
                lblnroRecibo.Text = Val(dbhis.Item(5, slrow1).Value)
                lbltotalcargosr.Text = dbhis.Item(2, slrow1).Value
                lbltotaldeducr.Text = dbhis.Item(3, slrow1).Value
                lblapagar.Text = dbhis.Item(4, slrow1).Value
                TabC3.SelectTab(1)
                btnimprimirrecibo.Enabled = True
                BloquearPanelesdeRecibo(False)
                Btnpagar1.Enabled = False
                btnnocancel.Enabled = False
                deldate.Enabled = False
                aldate.Enabled = False
                btnimprimirrecibo.Enabled = True
            End If
        Else
            ' No file means no attempt to load anything; the user is only warned.
            MsgBox("¡No se encuentra el recibo especificado!", MsgBoxStyle.Exclamation, "Error al recuperar un recibo de pago")
        End If
    End Sub

    ''' <summary>
    ''' Every edit of the commissions text recalculates the receipt at once.
    ''' </summary>
    Private Sub Txtne6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcomisionesAll.TextChanged
        SumarReciboE()
    End Sub

    ''' <summary>
    ''' Sets the pay period number only when TXTPERIODITO holds zero, and blank text counts as zero
    ''' through Val. Mensual and Semanal always give period 1. Quincenal uses the day of the cash
    ''' date in Main.LblFecaja, not the date picked in aldate: day 14 gives 1 and day 15 gives 2.
    ''' Any other period text leaves lblperiodo as it was.
    ''' </summary>
    Private Sub aldate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aldate.ValueChanged
        If Val(TXTPERIODITO.Text) <> 0 Then Exit Sub
        If cmbperiodo.Text = "Mensual" Then
            lblperiodo.Text = "1"
        ElseIf cmbperiodo.Text = "Quincenal" Then
            Dim tmpdate1 As Date = CDate(eformatTime(Main.LblFecaja.Text))
            If tmpdate1.Day >= 1 And tmpdate1.Day < 15 Then
                'Primera se hace el adelanto
                lblperiodo.Text = "1"
            Else
                'Segunda se hace el Pago periodo
                lblperiodo.Text = "2"
            End If
        ElseIf cmbperiodo.Text = "Semanal" Then
            lblperiodo.Text = "1"
        End If
        ' The receipt is recalculated even when no period branch matched.
        SumarReciboE()
    End Sub
    ''' <summary>
    ''' Starts a loan to the current employee. It checks, in order, that a RIF is present, that no
    ''' save or receipt preparation is pending, that the module profile is not being configured and
    ''' that Legaliza passes. Then the user must confirm before PrepararDocsEgresosNew receives the
    ''' salary, the amount in txtdeuda, the cash date, the currency and its exchange rate.
    ''' </summary>
    Private Sub cmdDeuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlDeuda.Click
        If txtrif.Text = "" Then Exit Sub
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        If tlmodifperfil.Enabled = False Then
            MsgBox("No puede ejecutar ningún cambio mientras se configura el perfil del módulo", MsgBoxStyle.Exclamation, "Perfil en configuración")
            Exit Sub
        End If
        If Legaliza() = False Then Exit Sub
        Dim resouta As Short
        resouta = MsgBox("¿Desea implementar Prestamo a Empleado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Prestamos a empleado")
        ' MsgBox returns the button pressed, and only an explicit No cancels; closing the box any
        ' other way still lets the loan continue.
        If resouta = vbNo Then Exit Sub
        PrepararDocsEgresosNew(0, 4, 1, txtsueldo.Text, "Prestamos a Empleado", "", "", Main.LblFecaja.Text, 0, txtdeuda.Text, 0, 0, 0, False, Val(txtrif.Text), txtrif.Text, DevMonedaID(Mone.ToString), OperadorDiariodeTurno, EstacionDiarioTurno, DevMonedaValorcambioDeCobroDBL(Monex1.ToString), False)
    End Sub

    ''' <summary>
    ''' Exports dbnomina through ExportarReporteS with a tab delimiter, whichever of the two file
    ''' types is chosen. A totals line is passed separately and the report title is built from both
    ''' picker values.
    ''' </summary>
    Private Sub Btnexportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnexportar.Click
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        If dbnomina.Rows.Count = 0 Then Exit Sub
        Dim dlg1 As New SaveFileDialog
        dlg1.Title = "Exportar Nomina"
        dlg1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If dlg1.ShowDialog() = DialogResult.OK Then
                ' The totals line starts with five tabs so "Totales" and the currency fall under
                ' the descriptive columns. The doubled tabs skip grid columns whose totals are not
                ' calculated, which keeps each value under its own column. Changing the grid's
                ' column order means changing this spacing too.
                Dim tmptexto As String = vbTab + vbTab + vbTab + vbTab + vbTab + "Totales " + Mone.ToString + vbTab + lblp1.Text + vbTab + vbTab + _
                                            lblp2.Text + vbTab + vbTab + lblp9.Text + vbTab + vbTab + lblp3.Text + vbTab + vbTab + lblp4.Text + vbTab + lblp5.Text + vbTab + lblp6.Text + _
                                            vbTab + lblp7.Text + vbTab + lblp8.Text + vbTab + lblp10.Text + vbTab + vbTab + lblp11.Text + vbTab + lblpb1.Text + vbTab + lblpb2.Text + _
                                            vbTab + lblpb3.Text + vbTab + lblpb4.Text + vbTab + lblpb5.Text + vbTab + lblpb6.Text + vbTab + lblpb7.Text + vbTab + lblpb8.Text + _
                                            vbTab + lblpb9.Text + vbTab + lblpb10.Text + vbTab + lblpb11.Text
                ' The success or failure message depends only on the Boolean result of
                ' ExportarReporteS; exceptions fall through to the catch below.
                If ExportarReporteS(Me.dbnomina, "Relación de Nomina del " + date1.Value + " al " + date2.Value, dlg1.FileName, tmptexto, vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a printed payroll report built from dbnomina. The arrays run in parallel with ten
    ''' entries each, one per printed column, and must stay the same length.
    ''' </summary>
    Private Sub Btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnprint.Click
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        If dbnomina.Rows.Count = 0 Then Exit Sub
        Dim tmpdetallado As Boolean = False
        ' The printed columns are grid columns 0 to 6, 18, 31 and 32. opcionesc marks with 1 the
        ' positions 4 and 6 to 9, which include the four numeric columns that receive totals.
        Dim formacelda() As Integer = {0, 1, 2, 3, 4, 5, 6, 18, 31, 32}
        Dim formawidth() As Integer = {70, 100, 200, 80, 90, 90, 90, 90, 90, 90}
        Dim alineacion() As Integer = {10, 70, 100, 200, 60, 100, 85, 90, 90, 90}
        Dim opcionesc() As Integer = {0, 0, 0, 0, 1, 0, 1, 1, 1, 1}
        ' Each totals entry matches the column at the same position: lblp1 is the sum of grid
        ' column 6, lblp8 of column 18, lblpb10 of column 31 and lblpb11 of column 32, all as
        ' computed by SumaNomina.
        Dim datosexternos() As String = {"", "", "", "", "", "Totales" + Mone.ToString, lblp1.Text, lblp8.Text, lblpb10.Text, lblpb11.Text}
        Dim formawidthex() As Integer = {20, 100, 100, 100, 80, 200, 125, 90, 90, 90}
        Dim printR As New OpcionPrint
        printR.MadeReportPrinted(True, dbnomina, dbnomina.Rows.Count - 1, "RELACION DE NOMINA DEL " + date1.Value + " AL " + date2.Value, "", 7, 8, True, formacelda, formawidth, alineacion, opcionesc, datosexternos, formawidthex, 0, True)
    End Sub
    ''' <summary>
    ''' Slrow2 follows the current payroll row on cell click, click and key up, and is left as it
    ''' was when the grid is empty.
    ''' </summary>
    Private Sub dbnomina_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dbnomina.CellClick
        If dbnomina.RowCount = 0 Then Exit Sub
        Slrow2 = dbnomina.CurrentRow.Index
    End Sub

    Private Sub dbnomina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbnomina.Click
        If dbnomina.Rows.Count = 0 Then Exit Sub
        Slrow2 = dbnomina.CurrentRow.Index
    End Sub
    ''' <summary>
    ''' A right click opens the context menu mc1 at the pointer position inside the grid.
    ''' </summary>
    Private Sub dbnomina_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dbnomina.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then mc1.Show(dbnomina, e.Location)
    End Sub
    Private Sub dbnomina_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dbnomina.KeyUp
        If dbnomina.Rows.Count = 0 Then Exit Sub
        Slrow2 = dbnomina.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Focus is set only after the form is shown, because controls cannot take focus before that.
    ''' </summary>
    Private Sub empleados_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TextBox1.Focus()
    End Sub
    ''' <summary>
    ''' Clears all 44 caption and total labels (four groups of eleven) so that no earlier search
    ''' leaves values behind. Besides SumaNomina, other code may call it, since it is Friend.
    ''' </summary>
    Friend Sub lempBorrar()
        lbla1.Text = ""
        lbla2.Text = ""
        lbla3.Text = ""
        lbla4.Text = ""
        lbla5.Text = ""
        lbla6.Text = ""
        lbla7.Text = ""
        lbla8.Text = ""
        lbla9.Text = ""
        lbla10.Text = ""
        lbla11.Text = ""
        lblb1.Text = ""
        lblb2.Text = ""
        lblb3.Text = ""
        lblb4.Text = ""
        lblb5.Text = ""
        lblb6.Text = ""
        lblb7.Text = ""
        lblb8.Text = ""
        lblb9.Text = ""
        lblb10.Text = ""
        lblb11.Text = ""
        lblp1.Text = ""
        lblp2.Text = ""
        lblp3.Text = ""
        lblp4.Text = ""
        lblp5.Text = ""
        lblp6.Text = ""
        lblp7.Text = ""
        lblp8.Text = ""
        lblp9.Text = ""
        lblp10.Text = ""
        lblp11.Text = ""
        lblpb1.Text = ""
        lblpb2.Text = ""
        lblpb3.Text = ""
        lblpb4.Text = ""
        lblpb5.Text = ""
        lblpb6.Text = ""
        lblpb7.Text = ""
        lblpb8.Text = ""
        lblpb9.Text = ""
        lblpb10.Text = ""
        lblpb11.Text = ""
    End Sub
    ''' <summary>
    ''' Adds up 22 numeric columns of dbnomina over all rows and shows the totals in the lblp and
    ''' lblpb labels, with captions in lbla and lblb. Cells that are not numeric, including blank
    ''' ones, are skipped, so they count as zero. An empty grid shows "0.00" in every total. Only
    ''' slots 0 to 21 of tmpsuma are filled.
    ''' </summary>
    Private Sub SumaNomina()
        lempBorrar()
        Dim tmpsuma(22) As Double
        Dim i As Integer
        For i = 0 To dbnomina.Rows.Count - 1
            If IsNumeric(dbnomina.Item(6, i).Value) = True Then tmpsuma(0) += dbnomina.Item(6, i).Value
            If IsNumeric(dbnomina.Item(8, i).Value) = True Then tmpsuma(1) += dbnomina.Item(8, i).Value
            ' Column 10 is summed into the last slot, 21, so the slot numbers do not follow column
            ' order. Its total is shown in lblp9 under the caption "Total H.E.N.".
            If IsNumeric(dbnomina.Item(10, i).Value) = True Then tmpsuma(21) += dbnomina.Item(10, i).Value
            If IsNumeric(dbnomina.Item(12, i).Value) = True Then tmpsuma(2) += dbnomina.Item(12, i).Value
            If IsNumeric(dbnomina.Item(14, i).Value) = True Then tmpsuma(3) += dbnomina.Item(14, i).Value 'comision global
            If IsNumeric(dbnomina.Item(15, i).Value) = True Then tmpsuma(4) += dbnomina.Item(15, i).Value 'bono A
            If IsNumeric(dbnomina.Item(16, i).Value) = True Then tmpsuma(5) += dbnomina.Item(16, i).Value 'bono B
            If IsNumeric(dbnomina.Item(17, i).Value) = True Then tmpsuma(6) += dbnomina.Item(17, i).Value 'Total CARGOS
            If IsNumeric(dbnomina.Item(18, i).Value) = True Then tmpsuma(7) += dbnomina.Item(18, i).Value
            If IsNumeric(dbnomina.Item(19, i).Value) = True Then tmpsuma(8) += dbnomina.Item(19, i).Value 'total de prestamos
            If IsNumeric(dbnomina.Item(21, i).Value) = True Then tmpsuma(9) += dbnomina.Item(21, i).Value 'TotalD/HF
            If IsNumeric(dbnomina.Item(22, i).Value) = True Then tmpsuma(10) += dbnomina.Item(22, i).Value 'Privilegio 1
            If IsNumeric(dbnomina.Item(23, i).Value) = True Then tmpsuma(11) += dbnomina.Item(23, i).Value 'Privilegio 2
            If IsNumeric(dbnomina.Item(24, i).Value) = True Then tmpsuma(12) += dbnomina.Item(24, i).Value 'Privilegio 3
            If IsNumeric(dbnomina.Item(25, i).Value) = True Then tmpsuma(13) += dbnomina.Item(25, i).Value 'Privilegio 4
            If IsNumeric(dbnomina.Item(26, i).Value) = True Then tmpsuma(14) += dbnomina.Item(26, i).Value 'Privilegio 5
            If IsNumeric(dbnomina.Item(27, i).Value) = True Then tmpsuma(15) += dbnomina.Item(27, i).Value 'Privilegio 6
            If IsNumeric(dbnomina.Item(28, i).Value) = True Then tmpsuma(16) += dbnomina.Item(28, i).Value 'Privilegio 7
            If IsNumeric(dbnomina.Item(29, i).Value) = True Then tmpsuma(17) += dbnomina.Item(29, i).Value 'Privilegio 8
            If IsNumeric(dbnomina.Item(30, i).Value) = True Then tmpsuma(18) += dbnomina.Item(30, i).Value 'Privilegio 9
            If IsNumeric(dbnomina.Item(31, i).Value) = True Then tmpsuma(19) += dbnomina.Item(31, i).Value 'Total deducciones
            If IsNumeric(dbnomina.Item(32, i).Value) = True Then tmpsuma(20) += dbnomina.Item(32, i).Value 'Total pagado
        Next
        ' Each caption lblaN or lblbN sits beside the value lblpN or lblpbN, and the pairing comes
        ' from the slot mapping below, not from column order. For example, lbla3 "Total D.Fer"
        ' pairs with lblp3, which is the sum of column 12.
        lbla1.Text = "Pago Periodo "
        lbla2.Text = "Total H.E."
        lbla3.Text = "Total D.Fer"
        lbla4.Text = "Total Bono A."
        lbla5.Text = "Comisiones"
        lbla6.Text = "Bono A"
        lbla7.Text = "Bono B"
        lbla8.Text = "Total Cargos"
        lbla8.BackColor = Color.White
        lbla9.Text = "Total H.E.N."
        lbla10.Text = "Pago Prestamos"
        lbla11.Text = "Total D/H F."
        ' Deduction captions take the first six characters of each privilege checkbox text,
        ' followed by its lblnv label. The ninth has no lblnv label.
        lblb1.Text = "T. " + Microsoft.VisualBasic.Left(chkprv1.Text, 6) + " " + lblnv1.Text
        lblb2.Text = "T. " + Microsoft.VisualBasic.Left(chkprv2.Text, 6) + " " + lblnv2.Text
        lblb3.Text = "T. " + Microsoft.VisualBasic.Left(chkprv3.Text, 6) + " " + lblnv3.Text
        lblb4.Text = "T. " + Microsoft.VisualBasic.Left(chkprv4.Text, 6) + " " + lblnv4.Text
        lblb5.Text = "T. " + Microsoft.VisualBasic.Left(chkprv5.Text, 6) + " " + lblnv5.Text
        lblb6.Text = "T. " + Microsoft.VisualBasic.Left(chkprv6.Text, 6) + " " + lblnv6.Text
        lblb7.Text = "T. " + Microsoft.VisualBasic.Left(chkprv7.Text, 6) + " " + lblnv7.Text
        lblb8.Text = "T. " + Microsoft.VisualBasic.Left(chkprv8.Text, 6) + " " + lblnv8.Text
        lblb9.Text = "T. " + Microsoft.VisualBasic.Left(chkprv9.Text, 6)
        lblb10.Text = "Total Deducciones"
        lblb10.BackColor = Color.White
        lblb11.Text = "Total Pagado"
        lblb11.BackColor = Color.White
        ' Totals are shown with thousands grouping and two decimals, so 1234.5 appears as 1,234.50
        ' under a culture that uses comma grouping and a point decimal.
        lblp1.Text = Format(tmpsuma(0), "#,##0.00")
        lblp2.Text = Format(tmpsuma(1), "#,##0.00")
        lblp3.Text = Format(tmpsuma(2), "#,##0.00")
        lblp4.Text = Format(tmpsuma(3), "#,##0.00") 'total comision
        lblp5.Text = Format(tmpsuma(4), "#,##0.00") 'total bono A
        lblp6.Text = Format(tmpsuma(5), "#,##0.00")
        lblp7.Text = Format(tmpsuma(6), "#,##0.00") 'total cargos
        lblp8.Text = Format(tmpsuma(7), "#,##0.00")
        lblp9.Text = Format(tmpsuma(21), "#,##0.00")
        lblp10.Text = Format(tmpsuma(8), "#,##0.00") 'total prestamos
        lblp11.Text = Format(tmpsuma(9), "#,##0.00") 'total diasferi/hfactorea
        lblpb1.Text = Format(tmpsuma(10), "#,##0.00") 'total privilegio 1
        lblpb2.Text = Format(tmpsuma(11), "#,##0.00") 'total privilegio 2
        lblpb3.Text = Format(tmpsuma(12), "#,##0.00") 'total privilegio 3
        lblpb4.Text = Format(tmpsuma(13), "#,##0.00") 'total privilegio 4
        lblpb5.Text = Format(tmpsuma(14), "#,##0.00") 'total privilegio 5
        lblpb6.Text = Format(tmpsuma(15), "#,##0.00") 'total privilegio 6
        lblpb7.Text = Format(tmpsuma(16), "#,##0.00") 'total privilegio 7
        lblpb8.Text = Format(tmpsuma(17), "#,##0.00") 'total privilegio 8
        lblpb9.Text = Format(tmpsuma(18), "#,##0.00") 'total privilegio 9
        lblpb10.Text = Format(tmpsuma(19), "#,##0.00") 'total deducc
        lblpb10.BackColor = Color.White
        lblpb11.Text = Format(tmpsuma(20), "#,##0.00") 'Total pagado
        lblpb11.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' The two picker texts are passed to Abrir_Nomina as one joined string. The totals are rebuilt
    ''' right after, so they always match the grid just loaded.
    ''' </summary>
    Private Sub BTNBUSCAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNBUSCAR.Click
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        Abrir_Nomina(date1.Text + date2.Text)
        SumaNomina()
    End Sub
    Private Sub ne6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ndiasadic.ValueChanged
        SumarReciboE()
    End Sub
    ''' <summary>
    ''' Unchecking disables the extra-days counter and resets it to 0. When the value really
    ''' changes, that fires ne6_ValueChanged, which recalculates the receipt without the extra days.
    ''' </summary>
    Private Sub che7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdiasadic.CheckedChanged
        If chkdiasadic.CheckState = CheckState.Checked Then
            ndiasadic.Enabled = True
        Else
            ndiasadic.Enabled = False
            ndiasadic.Value = 0
        End If
    End Sub
    ''' <summary>
    ''' Every key except Enter is replaced with the null character, so nothing can be typed into
    ''' this combo box and values must be picked from its list. cmcal2 to cmcal8 use the same
    ''' filter.
    ''' </summary>
    Private Sub cmcal1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal1.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal2.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal3.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal4.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub
    Private Sub cmcal5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal5.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal6.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal7.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    Private Sub cmcal8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmcal8.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Opens the help entry for the "empleados" module.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Showhelp1("empleados", "")
    End Sub
    Private Sub Txtne8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtbonificacionA.TextChanged
        SumarReciboE()
    End Sub
    Private Sub Txtne9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtbonificacionB.TextChanged
        SumarReciboE()
    End Sub
    ''' <summary>
    ''' A point or comma is first converted by Cambiadecimales. The result passes only if it is
    ''' still a point or comma. Backspace, Enter and digits 0 to 9 also pass, and every other key is
    ''' replaced with the null character, so only numeric amounts can be typed.
    ''' </summary>
    Private Sub Txtne8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbonificacionA.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case Chr(8), Chr(13), ",", "."
                Exit Sub
            Case Chr(48) To Chr(57)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub
End Class
