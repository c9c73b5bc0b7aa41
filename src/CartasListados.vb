''' <summary>
''' A form that lists guarantee letters ("cartas aval") from the acartas table for a period chosen
''' in cmbmoving. The list can be narrowed by a letter-number prefix typed in TxtBuscar and by a
''' patient ID set through PrepararEntorno. On load and on each search, CarTalIst builds a WHERE
''' clause from the period and the two date pickers, fills Db1, and then RellenarPacientes adds
''' patient data to each row. cmbmoving_SelectedIndexChanged and Seleccionar keep the combo, the
''' pickers and the heading label in step; that heading is also the title for printing and
''' exporting. When opened with action 1, picking a grid row hands the letter back to PagoNew and
''' closes the form.
''' </summary>
Public Class CartasListados
    ''' <summary>
    ''' Mode set by PrepararEntorno; only the value 1 makes Accone send the selected row to PagoNew,
    ''' so the default 0 leaves the form as a plain listing.
    ''' </summary>
    Dim naction As Byte = 0
    ''' <summary>
    ''' Index of the grid row last clicked or reached by keyboard, read by Accone.
    ''' </summary>
    Dim Slrow As Integer = 0

    ''' <summary>
    ''' Needs to run before the form loads for the first listing to use the patient ID; an ID of 0
    ''' or less means no patient filter, because CarTalIst only adds that condition when idpaciente
    ''' &gt; 0.
    ''' </summary>
    Friend Sub PrepararEntorno(ByVal naccion As Byte, ByVal IdCliente As Integer)
        naction = naccion
        lblIdPacienteConsulta.Text = IdCliente
    End Sub

    Private Sub CartasListados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblopcione.Text = "Listado de Cartas Aval"
        lblopcione.BackColor = MyColorDordaBex
        ' InicioInforme fills the combo before its text is set, so "MES ACTUAL" matches a listed
        ' period.
        Main.UpdateHeres()
        InicioInforme()
        cmbmoving.Text = "MES ACTUAL"
        date1.Text = Main.LblFecaja.Text
        date2.Text = Main.LblFecaja.Text
        ' The first listing has no letter filter and both pickers hold Main's cash date, so with
        ' "MES ACTUAL" it spans that date's month.
        CarTalIst("", date1.Text, date2.Text, cmbmoving.Text, Val(lblIdPacienteConsulta.Text))
        Location = New Point(4, 6)
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Close()
        Dispose()
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        ' The toolbar exit reuses the menu handler so both paths close and dispose the form the
        ' same way.
        SalirToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's eight columns and clears its rows, then queries with the chosen filters.
    ''' Returns True only when at least one row was loaded, and False on no rows, a failed
    ''' connection or an exception. Column 7 keeps the patient ID that RellenarPacientes and Accone
    ''' read back.
    ''' </summary>
    Private Function CarTalIst(ByVal nncarta As String, ByVal fecha1 As String, ByVal fecha2 As String, ByVal MyOpcion1 As String, ByVal idpaciente As Integer) As Boolean
        Db1.Columns.Clear()
        Db1.Columns.Add(0, "Fecha Emisión")
        Db1.Columns.Add(1, "Fecha Vence")
        Db1.Columns.Add(2, "Carta Aval")
        Db1.Columns.Add(3, "Intervención")
        Db1.Columns.Add(4, "Seguro")
        Db1.Columns.Add(5, "Paciente")
        Db1.Columns.Add(6, "Cedula Paciente")
        Db1.Columns.Add(7, "ID Paciente")

        Db1.Rows.Clear()
        LblItemList.Text = 0
        Dim result As Boolean
        Dim mysqlcomand As String = ""
        Dim i As Integer, newFec As Date = CDate(fecha1), nuvFec2 As Date = CDate(fecha2)
        Dim Desdfecha As String, hastafecha As String, Mesfecha As String, ViniFecha As String

        ' Month periods start on day 01 of fecha1's month and end at what Fin_del_Mes returns for
        ' fecha2's date. Both strings are composed as day/month/year before they go through
        ' FechaFormatedYMD.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            Mesfecha = "01" & "/" & Format((newFec.Month), "00") & "/" & newFec.Year
            ViniFecha = Fin_del_Mes(Format(nuvFec2.Day, "00") & "/" & Format((nuvFec2.Month), "00") & "/" & nuvFec2.Year)
            mysqlcomand = "afecha BETWEEN '" & FechaFormatedYMD(Mesfecha) & "' and '" & FechaFormatedYMD(ViniFecha) & "'"

        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' Year periods start on 01/01 of fecha1's year and end at what Fin_del_Mes returns for
            ' 01/12 of fecha2's year.
            Desdfecha = "01" & "/" & "01" & "/" & newFec.Year
            hastafecha = Fin_del_Mes("01" & "/" & "12" & "/" & nuvFec2.Year)
            mysqlcomand = "afecha BETWEEN '" & FechaFormatedYMD(Desdfecha) & "' and '" & FechaFormatedYMD(hastafecha) & "'"

        ElseIf MyOpcion1 = "POR RANGO" Then
            ' Only "POR RANGO" uses both picker texts unchanged as the bounds.
            mysqlcomand = "afecha BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
        Else
            ' HOY, AYER, EL DIA and any unmatched text select the single day in fecha1.
            mysqlcomand = "afecha='" & FechaFormatedYMD(fecha1) & "'"
        End If

        ' Prefix match on the letter number; EscapeString keeps quotes in the typed text from
        ' ending the SQL literal. The period condition always comes first, so this can start with
        ' "and".
        If nncarta <> "" Then
            mysqlcomand = mysqlcomand & " and aval like '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(nncarta) & "%'"
        End If

        If idpaciente > 0 Then
            mysqlcomand = mysqlcomand & " and aidpaciente =" & idpaciente
        End If

        ' A failed connection returns False and leaves the grid with headers but no rows.
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from acartas where " & mysqlcomand & " order by afecha Desc;"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' Set to True only once rows have been loaded, and returned as the result.
            Dim dd As Boolean = False
            If MyData.Rows.Count > 0 Then
                Dim bb As Integer = MyData.Rows.Count - 1
                For i = 0 To bb
                    ' Patient and ID-card columns start empty and are filled later by
                    ' RellenarPacientes; the patient ID is stored as a number through Val.
                    Db1.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i)("afecha").ToString),
                                 FechaFormatedCustomFromYMD(MyData.Rows(i)("vfecha").ToString),
                                 MyData.Rows(i)("aval").ToString,
                                 MyData.Rows(i)("ainterviene").ToString, MyData.Rows(i)("aseguro").ToString, "",
                                 "", Val(MyData.Rows(i)("aidpaciente").ToString))
                Next
                ' The connection is closed before RellenarPacientes, which looks up each patient
                ' through ObtenerDatosPacientes.
                CN_Close(CoN)
                dd = True
                RellenarPacientes()
            Else
                CN_Close(CoN)
            End If

            ' After the For loop, i is one past its last index, so it equals the row count: for 5
            ' rows bb is 4 and i ends at 5. With no rows, i stays 0.
            LblItemList.Text = i
            result = dd
        Catch ex As Exception
            ' Any failure while filling closes the connection and returns False; rows already
            ' added stay in the grid.
            CN_Close(CoN)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' For each grid row, looks up the patient ID in column 7 and splits the pipe-delimited answer,
    ''' copying fields 1 and 2 into columns 5 and 6. An empty answer leaves that row blank, and an
    ''' exception silently stops the loop, leaving the rows after it unfilled.
    ''' </summary>
    Public Sub RellenarPacientes()
        Try
            Dim i As Integer
            Dim nBuc As Integer = Db1.RowCount - 1
            For i = 0 To nBuc
                Dim Datasted As String = ObtenerDatosPacientes(Db1.Item(7, i).Value, False)
                If Datasted <> "" Then
                    Dim lasdata() As String = Split(Datasted, "|")
                    Db1.Item(5, i).Value = lasdata(1)
                    Db1.Item(6, i).Value = lasdata(2)
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

#Region "Funciones RnInFo"
    ''' <summary>
    ''' These item texts must match exactly the strings compared in CarTalIst,
    ''' cmbmoving_SelectedIndexChanged and Seleccionar.
    ''' </summary>
    Friend Sub InicioInforme()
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
        Seleccionar()
    End Sub

    Private Sub cmbmoving_GotFocus(sender As Object, e As EventArgs) Handles cmbmoving.GotFocus
    End Sub

    Private Sub cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmoving.KeyPress
        ' Every key except Enter is replaced by a null character, so the text can only change by
        ' choosing an item. Enter moves to date1 when that picker is editable.
        If e.KeyChar <> ChrW(Keys.Enter) Then
            e.KeyChar = ChrW(0)
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            If date1.Enabled = True Then
                date1.Focus()
            End If
        End If
    End Sub

    Private Sub cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmoving.SelectedIndexChanged
        ' Both pickers start disabled; only EL DIA and MES re-enable date1, and POR RANGO
        ' re-enables both.
        date1.Enabled = False
        date2.Enabled = False
        ' An empty text falls back to HOY.
        If cmbmoving.Text = "" Or cmbmoving.Text = "HOY" Then
            cmbmoving.Text = "HOY"
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "AYER" Then
            ' AYER is one day before Main's cash date, and date2 copies it so the period is that
            ' one day.
            date1.Text = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "EL DIA" Then
            ' For EL DIA and MES, date2 copies date1 so the start and end in CarTalIst come from
            ' the same date.
            date2.Text = date1.Text
            date1.Enabled = True
            date1.Focus()
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            ' Both pickers move one month back, so the month branch of CarTalIst covers the whole
            ' previous month.
            date1.Text = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "MES" Then
            date2.Text = date1.Text
            date1.Enabled = True
            date1.Focus()
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            date1.Text = Main.LblFecaja.Text
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            ' Both pickers move one year back, so the year branch of CarTalIst covers the previous
            ' year.
            date1.Text = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
            date2.Text = date1.Text
        ElseIf cmbmoving.Text = "POR RANGO" Then
            date1.Enabled = True
            date2.Enabled = True
            date1.Focus()
        End If
        Seleccionar()
    End Sub

    ''' <summary>
    ''' Rewrites the heading from the period and date1. Because both ValueChanged handlers call it,
    ''' every picker edit refreshes the heading, which is the title used by the export and print.
    ''' </summary>
    Private Sub Seleccionar()
        Dim nf As Date = date1.Value
        If cmbmoving.Text = "HOY" Then
            lblopcione.Text = "Cartas Aval Registradas  De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "AYER" Then
            lblopcione.Text = "Cartas Aval Registradas  De " & cmbmoving.Text & " (" & date1.Value & ")"
        ElseIf cmbmoving.Text = "EL DIA" Then
            lblopcione.Text = "Cartas Aval Registradas  D" & cmbmoving.Text & " (" & date1.Value & ")"
            ' Setting date2 here raises date2_ValueChanged, which calls back once more; that
            ' second call assigns an equal value, so the chain stops.
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            lblopcione.Text = "Cartas Aval Registradas  Del Mes " & Dev_Mes(Val(nf.Month)) & " - " & nf.Year
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            lblopcione.Text = "Cartas Aval Registradas  Del Mes " & Dev_Mes(Val(nf.Month)) & " - " & nf.Year
        ElseIf cmbmoving.Text = "MES" Then
            lblopcione.Text = "Cartas Aval Registradas  Del Mes " & Dev_Mes(Val(nf.Month)) & " - " & nf.Year
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            lblopcione.Text = "Cartas Aval Registradas  Del Año " & nf.Year
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            lblopcione.Text = "Cartas Aval Registradas  Del Año " & nf.Year
        ElseIf cmbmoving.Text = "POR RANGO" Then
            lblopcione.Text = "Cartas Aval Registradas  Por Rango Desde (" & date1.Value & ") Hasta (" & date2.Value & ")"
        End If
    End Sub

    Private Sub date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            If date2.Enabled = True Then
                date2.Focus()
            End If
        End If
    End Sub

    Private Sub date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter in the last picker moves focus to the toolbar.
            ToolStrip3.Focus()
        End If
    End Sub

    Private Sub date2_ValueChanged(sender As Object, e As EventArgs) Handles date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub date1_ValueChanged(sender As Object, e As EventArgs) Handles date1.ValueChanged
        Seleccionar()
    End Sub
#End Region

    Private Sub Tlfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tlfind.Click
        ' Reruns the listing with the current prefix, period, pickers and patient ID.
        CarTalIst(TxtBuscar.Text, date1.Text, date2.Text, cmbmoving.Text, Val(lblIdPacienteConsulta.Text))
    End Sub

    Private Sub TlExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlExport.Click
        ' With no rows there is nothing to export, and no dialog is shown.
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim loq As New SaveFileDialog
        loq.Title = "Exportar cartas Aval"
        loq.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If loq.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Chr(9), a tab, is passed as the separator whichever file type is chosen; any
                ' exception is swallowed without a message.
                If ExportarReporteS(Db1, lblopcione.Text, loq.FileName, "", Chr(9), False) Then
                    MsgBox("¡Lista de Cartas aval Exportada satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡No se pudo exportar la lista de Cartas Aval!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TlPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlPrint.Click
        If Db1.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(0, True)
    End Sub

    ''' <summary>
    ''' Only i = 0 does anything. It builds the eight column indexes in An and the per-column arrays
    ''' wn, Btn, Xn, Msn and LnSiO, then hands them with the grid and heading to
    ''' OpcionPrint.MadeReportPrinted. The subtitle is "Discriminado por" followed by the search
    ''' text.
    ''' </summary>
    Public Sub Imprimirtodos(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim An() As Integer, wn() As Integer, Xn() As Integer, Btn() As Integer, SiPrinter As Boolean = False, Msn$()
        Dim LnSiO() As Integer
        Dim YaPrint As New OpcionPrint
        If i = 0 Then
            ReDim An(7)
            An(0) = 0 : An(1) = 1 : An(2) = 2 : An(3) = 3 : An(4) = 4 : An(5) = 5 : An(6) = 6 : An(7) = 7

            ReDim wn(6)
            wn(0) = 100 : wn(1) = 100 : wn(2) = 100 : wn(3) = 200 : wn(4) = 150
            wn(5) = 100 : wn(6) = 60

            ReDim Btn(6)
            Btn(0) = 0 : Btn(1) = 100 : Btn(2) = 100 : Btn(3) = 100 : Btn(4) = 200
            Btn(5) = 150 : Btn(6) = 100

            ReDim Xn(6)

            ReDim Msn(7)
            Msn(0) = "" : Msn(1) = "" : Msn(2) = "" : Msn(3) = "" : Msn(4) = ""
            Msn(5) = "" : Msn(6) = "" : Msn(7) = ""

            ReDim LnSiO(7)
            LnSiO(0) = 100 : LnSiO(1) = 100 : LnSiO(2) = 100 : LnSiO(3) = 200 : LnSiO(4) = 150
            LnSiO(5) = 100 : LnSiO(6) = 6
            YaPrint.MadeReportPrinted(iNorma, Db1, Db1.Rows.Count - 1, lblopcione.Text, "Discriminado por " & TxtBuscar.Text, 6, 7, True, An, wn, Btn, Xn, Msn, LnSiO, 0, True)
        End If
    End Sub

    Private Sub TxtBuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBuscar.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Tlfind.PerformClick()
        End If
    End Sub

    Private Sub Db1_Click(sender As Object, e As EventArgs) Handles Db1.Click
        If Db1.Rows.Count = 0 Then Exit Sub
        ' Both the click and the KeyUp handler record the current row before Accone, so arrow keys
        ' can pick a row too.
        Slrow = Db1.CurrentRow.Index
        Accone()
    End Sub

    Private Sub Db1_KeyUp(sender As Object, e As KeyEventArgs) Handles Db1.KeyUp
        If Db1.Rows.Count = 0 Then Exit Sub
        Slrow = Db1.CurrentRow.Index
        Accone()
    End Sub
    ''' <summary>
    ''' In mode 1, reads the letter (column 2) and the patient ID (column 7) of row Slrow. It puts
    ''' the letter in PagoNew's txtcarta, calls CartasFind with both values, then closes and
    ''' disposes this form. In any other mode it does nothing.
    ''' </summary>
    Public Sub Accone()
        If naction = 1 Then
            Dim carta As String = Db1.Item(2, Slrow).Value()
            Dim idpao As Integer = Val(Db1.Item(7, Slrow).Value)
            PagoNew.txtcarta.Text = carta
            PagoNew.CartasFind(carta, idpao)
            Close()
            Dispose()
        End If
    End Sub
End Class
