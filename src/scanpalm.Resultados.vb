' Turns the results of applying collected inventory counts into files, grid views, exports and
' printouts. Grid db1 is the shared source, and its column 22 holds a status code that drives
' coloring, the counts shown on the four links, and the rows LoPasa copies into dbresult. Whole
' db1 snapshots are saved and reloaded as semicolon-delimited .his files, and a tab-delimited
' history log records one line per snapshot. Every file routine uses VB file number 1, so none of
' them can run while another has that file open. The tab Enter handlers set dondememeti, and the
' export and print handlers use it to pick their grid.
Imports MySql.Data
Imports System.Data.Sql
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form


    Public Function GuardaAutoConsumo(nfile As String) As Boolean
        ' The target is overwritten on each call, because the file is opened for Output. For nfile
        ' "7", the path ends in "Cuentas\Ar7.dat" under RutaMain plus EmpFolder.
        Dim NomTemp As String = RutaMain.ToString + EmpFolder + "Cuentas\" + "Ar" + nfile + ".dat"
        Try
            FileOpen(1, NomTemp, OpenMode.Output)
            For i = 0 To db1.Rows.Count - 1
                ' Only rows whose column 10 converts to a value above zero are written. A value
                ' there that CDbl cannot convert raises an exception, which ends the loop and
                ' returns False after some lines may already be written.
                If CDbl(db1.Item(10, i).Value) > 0 Then
                    ' Column 2 is written twice in each line: first as the cell's own value, then
                    ' as this Double, which may print in a different format.
                    Dim exisfos As Double = db1.Item(2, i).Value
                    Dim nivlprecs As Integer = 0
                    ' Each line has 20 tab-separated fields. Six of them are empty, field 7 is a
                    ' literal 0 and field 16 is nivlprecs, which is always 0. Column 11 appears in
                    ' both field 6 and field 18.
                    PrintLine(1, db1.Item(0, i).Value & vbTab & db1.Item(1, i).Value & vbTab & db1.Item(2, i).Value & vbTab & exisfos & vbTab & lblubicac.Text & vbTab & db1.Item(11, i).Value & vbTab & CStr(0) & vbTab & Main.LblFecaja.Text & vbTab & db1.Item(18, i).Value & vbTab & "" & vbTab & "" & vbTab & "" & vbTab & "" & vbTab & "" & vbTab & "" & vbTab & nivlprecs & vbTab & db1.Item(3, i).Value & vbTab & db1.Item(11, i).Value & vbTab & db1.Item(4, i).Value & vbTab & db1.Item(12, i).Value)
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any failure (path, open, conversion or write) shows up to the caller only as False.
            ' The Finally block still closes file 1.
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Each db1 row is classified by the numeric value of column 22. 200 means modified, 300 means
    ''' the existence was correct, and 100 means it failed to apply. Any other value, including text
    ''' that Val reads as 0, counts as not verified and keeps its current color.
    ''' </summary>
    Private Sub RellenarYMarcarErrores()
        Dim TotalesDeTpos As Double
        Dim recolcts As Double
        Dim desconoccts As Double
        Dim correctos As Double
        For i = 0 To db1.Rows.Count() - 1
            If Val(db1.Item(22, i).Value) = 200 Then
                ColorearUnaLinea(db1, i, Color.LightGreen)
                recolcts += 1
            ElseIf Val(db1.Item(22, i).Value) = 300 Then
                ColorearUnaLinea(db1, i, Color.LightSeaGreen)
                correctos += 1
            ElseIf Val(db1.Item(22, i).Value) = 100 Then
                ColorearUnaLinea(db1, i, Color.LightCoral)
                TotalesDeTpos += 1
            Else
                desconoccts += 1
            End If

            ' The link texts are rewritten on every pass, so after the last row they show the
            ' final totals. If db1 has no rows, the links keep their old text and Tag.
            li1.Text = "Productos Modificados (" + CStr(recolcts) + ")"
            ' Setting Tag to 1 enables the link click handlers, which ignore clicks while Tag is
            ' not positive.
            li1.Tag = 1
            li2.Text = "Productos con Existencia Correcta (" + CStr(correctos) + ")"
            li2.Tag = 1
            li3.Text = "Productos No verificados (" + CStr(desconoccts) + ")"
            li3.Tag = 1
            li4.Text = "Productos que fallaron al aplicar (" + CStr(TotalesDeTpos) + ")"
            li4.Tag = 1
        Next
    End Sub

    ''' <summary>
    ''' A failed delete is counted rather than raised, so the remaining files are still tried. The
    ''' file list is then refreshed and db2 is cleared whatever the outcome.
    ''' </summary>
    Private Function eliminarFilketos() As Boolean
        Dim contfallidos As Integer = 0
        For i = 0 To list1.Items.Count() - 1
            Try
                My.Computer.FileSystem.DeleteFile(TempRuta & list1.Items.Item(i))
            Catch ex As Exception
                contfallidos += 1
            End Try
        Next
        mostrarFiles(TempRuta)
        db2.Rows.Clear()
        ' Returns True only when every delete succeeded, which includes the case of an empty list.
        If contfallidos = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function AlmacenarResultadodeProcesos(lname As String) As Boolean
        ' For lname "A1" the file is Rpdc_A1_89u.his. AlmacenarHistoricoLines logs the same base
        ' name, "Rpdc_A1_89u", and AbrirHistoricos adds ".his" to the name it is given.
        Dim NomTemp As String = TempRuta + "Rpdc_" + lname + "_89u.his"
        Try
            FileOpen(1, NomTemp, OpenMode.Output)
            For i = 0 To db1.Rows.Count - 1
                Dim chainprint As String = ""
                For j = 0 To db1.ColumnCount - 1
                    ' Every cell is followed by ";", so each line ends with a separator.
                    ' AbrirHistoricos splits on ";", so a cell whose text holds a semicolon would
                    ' not come back in the same column.
                    chainprint &= db1.Item(j, i).Value & ";"
                Next
                PrintLine(1, chainprint)
            Next
            FileClose(1)
            Return True
        Catch ex As Exception
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    'PROCESA EL DETALLE DE ARCHIVOS RECOLECTADOS
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles tlexportar.Click
        Dim TitleName As String = "Listado procesado de Datos Recolectados"
        Dim Encabeza As String = ""
        Dim guardando As DataGridView = db1
        ' The values 1, 2 and 3 export db2, dbresult and dbhistorico. Any other value exports db1,
        ' using the same summary labels as mode 1 but a different title.
        If dondememeti = 1 Then
            TitleName = "Detalles de archivo Recolectado " + lblnfilet.Text
            Encabeza = Label17.Text + vbTab + lblmaxitemsl.Text + vbTab +
            Label18.Text + vbTab + lblexis.Text + vbTab +
            lblexistot.Text + vbTab + lblexrecol.Text + vbTab +
            lblrecoltot.Text + vbTab + lblexfal.Text + vbTab +
            lblfaltot.Text + vbTab + lblexsobra.Text + vbTab +
            lblexsobratot.Text + vbTab + lblexajust.Text + vbTab + lblexajustot.Text + vbTab +
            lblexotrubi.Text + vbTab + lblexotrubitot.Text
            guardando = db2
        ElseIf dondememeti = 2 Then
            guardando = dbresult
            TitleName = lblresultar.Text
            Encabeza = ToolStripLabel1.Text + vbTab + lblrescnt.Text + vbTab + lbltexisrest.Text + vbTab + lbltotalres1.Text
        ElseIf dondememeti = 3 Then
            guardando = dbhistorico
            TitleName = "Listado de Histórico de Procesos Aplicados"
            Encabeza = ""
        Else
            Dim itishist As String = ""
            ' When itishistoric is set, the lblfuncion text is inserted into the title. Otherwise
            ' a double space is left between the words.
            If itishistoric = True Then itishist = lblfuncion.Text
            TitleName = "Listado " + itishist + " procesado de Datos Recolectados"
            Encabeza = Label17.Text + vbTab + lblmaxitemsl.Text + vbTab +
            Label18.Text + vbTab + lblexis.Text + vbTab +
            lblexistot.Text + vbTab + lblexrecol.Text + vbTab +
            lblrecoltot.Text + vbTab + lblexfal.Text + vbTab +
            lblfaltot.Text + vbTab + lblexsobra.Text + vbTab +
            lblexsobratot.Text + vbTab + lblexajust.Text + vbTab + lblexajustot.Text + vbTab +
            lblexotrubi.Text + vbTab + lblexotrubitot.Text
            guardando = db1
        End If
        ' An empty grid ends the handler before any dialog opens.
        If guardando.Rows.Count = 0 Then Exit Sub
        Dim direc As New SaveFileDialog
        direc.Title = "Exportar " + TitleName
        direc.Filter = "Archivo de Excel (*.csv) |*.csv| " +
            "Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If direc.ShowDialog = DialogResult.OK Then
                ' The header text is preceded by a line break and uses tabs, whichever file type
                ' the user picks. The success or failure of ExportarReporteS is only reported to
                ' the user.
                If ExportarReporteS(guardando, TitleName, direc.FileName, vbCrLf + Encabeza, vbTab, True) = True Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, "No Encontrado")
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub li1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles li1.LinkClicked
        ' LoPasa(1) lists rows with status 200. The links for 2, 3 and 4 list status 300, 0 and
        ' 100.
        If Val(li1.Tag) > 0 Then LoPasa(1)
    End Sub
    Private Sub li2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles li2.LinkClicked
        If Val(li2.Tag) > 0 Then LoPasa(2)
    End Sub
    Private Sub li3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles li3.LinkClicked
        If Val(li3.Tag) > 0 Then LoPasa(3)
    End Sub
    Private Sub li4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles li4.LinkClicked
        If Val(li4.Tag) > 0 Then LoPasa(4)
    End Sub
    ''' <summary>
    ''' Rebuilds dbresult with 23 columns, indices 0 to 22, in db1's positional order. Rows are
    ''' copied by position, so these headers describe the data only if db1 uses the same layout.
    ''' </summary>
    Private Function LoPasa(ilo As Integer) As Boolean
        dbresult.Columns.Clear()
        dbresult.Columns.Add(0, "Código")
        dbresult.Columns.Add(1, "Producto")
        dbresult.Columns.Add(2, "Costo " + Mone.ToString)
        dbresult.Columns.Add(3, "Existencia Anterior")
        dbresult.Columns.Add(4, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(5, "Exist. Recolectada")
        dbresult.Columns.Add(6, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(7, "Exist. Faltante")
        dbresult.Columns.Add(8, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(9, "Exist. Sobrante")
        dbresult.Columns.Add(10, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(11, "Exist. Ajustada")
        dbresult.Columns.Add(12, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(13, "Contabilizada")
        dbresult.Columns.Add(14, "ID Dep.")
        dbresult.Columns.Add(15, "Departamento.")
        dbresult.Columns.Add(16, "ID S-Dep.")
        dbresult.Columns.Add(17, "Sub Departamento.")
        dbresult.Columns.Add(18, "Medida")
        dbresult.Columns.Add(19, "Ubicación")
        dbresult.Columns.Add(20, "Exist. Otras Ubica")
        dbresult.Columns.Add(21, "Total. Costo " + Mone.ToString)
        dbresult.Columns.Add(22, "Acciones")
        dbresult.Columns(0).Width = 100
        dbresult.Columns(1).Width = 200
        dbresult.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbresult.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dbresult.Rows.Clear()
        lblresultar.Text = "Sin Resultado"
        ' Summing the newly cleared grid resets the count and total labels to zero. If no row
        ' matches, these are the values left on screen.
        Sumar_Resultados()
        Dim mysite As Integer = 0
        If ilo = 1 Then
            mysite = 200
            lblresultar.Text = li1.Text
        ElseIf ilo = 2 Then
            mysite = 300
            lblresultar.Text = li2.Text
        ElseIf ilo = 3 Then
            ' Choice 3 keeps only rows whose status reads as 0. A row with another unknown code,
            ' such as 150, counts as not verified in RellenarYMarcarErrores but is not listed
            ' here.
            mysite = 0
            lblresultar.Text = li3.Text
        ElseIf ilo = 4 Then
            mysite = 100
            lblresultar.Text = li4.Text
        Else
            dbresult.Rows.Clear()
            Exit Function
        End If
        For i = 0 To db1.Rows.Count() - 1
            Dim Contabilizado As String = ""
            If Val(db1.Item(22, i).Value) = mysite Then
                ' The array's upper bound is ColumnCount, so it holds one more slot than the copy
                ' loop fills.
                Dim vals(db1.ColumnCount) As String
                For r = 0 To db1.ColumnCount - 1
                    vals(r) = db1.Item(r, i).Value
                Next
                dbresult.Rows.Add(vals)
            End If
        Next

        TabControl1.SelectTab(2)

        ' Returns True only when at least one row matched, and the totals are then recomputed from
        ' those rows.
        If dbresult.Rows.Count() > 0 Then
            Sumar_Resultados()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Only column 3 (previous existence) and column 4 (its cost total) are summed, and non-numeric
    ''' cells are skipped. For column 3 values "2", "abc" and "1.5", the sum is 3.5.
    ''' </summary>
    Private Sub Sumar_Resultados()
        Dim suma(15) As Double
        For n = 0 To dbresult.Rows.Count() - 1
            If IsNumeric(dbresult.Item(3, n).Value) Then suma(0) += CDbl(dbresult.Item(3, n).Value)
            If IsNumeric(dbresult.Item(4, n).Value) Then suma(1) += CDbl(dbresult.Item(4, n).Value)
        Next
        lblrescnt.Text = dbresult.RowCount
        lbltexisrest.Text = My_Formati(suma(0), 3, 1)
        ToolStripLabel2.Text = "Total " + Mone.ToString
        lbltotalres1.Text = My_Formati(suma(1), decTot, 1)
    End Sub

    Private Function AbrirHistoricos(lname As String) As Boolean
        Dim NomTemp As String = TempRuta + lname + ".his"
        ' A missing file leaves db1 untouched and returns the default False.
        If My.Computer.FileSystem.FileExists(NomTemp) = False Then Exit Function
        Try
            db1.Rows.Clear()
            FileOpen(1, NomTemp, OpenMode.Input)
            Do While Not EOF(1)
                Dim Row1 As String() = New String(24) {}
                ' Split replaces the array allocated on the line above. A line saved by
                ' AlmacenarResultadodeProcesos yields one extra empty element, because of the
                ' trailing ";", and that element is ignored.
                Row1 = Split(LineInput(1), ";")
                ' Only the first 23 fields are used. A line with fewer fields throws, which
                ' returns False and leaves db1 holding only the rows read so far.
                db1.Rows.Add(Row1(0), Row1(1), Row1(2), Row1(3), Row1(4), Row1(5), Row1(6), Row1(7), Row1(8), Row1(9), Row1(10), Row1(11), Row1(12), Row1(13), Row1(14), Row1(15), Row1(16), Row1(17), Row1(18), Row1(19), Row1(20), Row1(21), Row1(22))
            Loop
            FileClose(1)
            ' Once the rows are reloaded, the totals are recomputed and the rows recolored and
            ' recounted, so the labels and links match the loaded snapshot.
            Sumar_AllTotalProds()
            RellenarYMarcarErrores()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        RegresarAVentasToolStripMenuItem.PerformClick()
    End Sub

    Private Sub TabPage1_Enter(sender As Object, e As EventArgs) Handles TabPage1.Enter
        ' Entering this tab points export and printing at dbresult.
        dondememeti = 2
    End Sub

    Private Sub tbmain_Enter(sender As Object, e As EventArgs) Handles tbmain.Enter
        ' Entering the main tab points export and printing at db1.
        dondememeti = 0
    End Sub

    Private Sub tbcolect_Enter(sender As Object, e As EventArgs) Handles tbcolect.Enter
        ' Entering the collect tab points export and printing at db2.
        dondememeti = 1
    End Sub

    ''' <summary>
    ''' Uses the same grid mapping as the export handler and skips printing when the chosen grid is
    ''' empty.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If dondememeti = 1 Then
            If db2.Rows.Count = 0 Then Exit Sub
            imprimirtodos(1, True)
        ElseIf dondememeti = 2 Then
            If dbresult.Rows.Count = 0 Then Exit Sub
            imprimirtodos(2, True)
        ElseIf dondememeti = 3 Then
            If dbhistorico.Rows.Count = 0 Then Exit Sub
            imprimirtodos(3, True)
        Else
            If db1.Rows.Count = 0 Then Exit Sub
            imprimirtodos(0, True)
        End If
    End Sub
    'GENERA DE LOS GRID DE EXISTENCIAS
    Public Sub imprimirtodos(i As Int16, iNorma As Boolean)
        ' In each mode the arrays are parallel, one entry per printed column, and iColums gives
        ' grid column indices. stabla supplies the totals row from the summary labels. A value of
        ' i other than 0 to 3 prints nothing, and isTotal is always False here.
        Dim stabla As String(), sancho, iini As Integer()
        Dim isTotal As Boolean = False
        Dim iColums, filslin As Integer()
        Dim iAnchos As Integer()
        Dim inw As New OpcionPrint
        If i = 0 Then
            ' Modes 0 and 2 print the same ten columns. In dbresult's header layout these are
            ' code, product, previous existence and its cost, and missing, surplus and adjusted
            ' existence, each with its cost.
            iColums = {0, 1, 3, 4, 7, 8, 9, 10, 11, 12}
            sancho = {100, 200, 100, 100, 100, 100, 100, 100, 100, 100}
            filslin = {0, 100, 200, 100, 100, 100, 100, 100, 100, 100}
            iAnchos = {0, 0, 1, 1, 1, 1, 1, 1, 1, 1}
            stabla = {"", "Totales de (" + lblmaxitemsl.Text + ") Items", lblexis.Text, lblexistot.Text, lblexfal.Text, lblfaltot.Text, lblexsobra.Text, lblexsobratot.Text, lblexajust.Text, lblexajustot.Text}
            iini = {100, 100, 200, 100, 100, 100, 100, 100, 100, 100}
            Dim newerase As String = ""
            If itishistoric Then newerase = lblfuncion.Text
            inw.MadeReportPrinted(iNorma, db1, db1.RowCount - 1, "Listado " + newerase + " procesado de Datos Recolectados", "", 6, 7, isTotal, iColums, sancho, filslin, iAnchos, stabla, iini, 0, True)
        ElseIf i = 1 Then
            iColums = {0, 1, 2, 3, 4, 5, 6}
            sancho = {100, 200, 100, 100, 100, 100, 100}
            filslin = {0, 100, 200, 100, 100, 100, 100}
            iAnchos = {0, 0, 1, 1, 1, 1, 1}
            ' The totals row for db2 uses the item count and quantity labels of the collected
            ' file. The last three cells stay empty.
            stabla = {"", "Totales", lblitemmax.Text, lbltotalcant.Text, "", "", ""}
            iini = {0, 100, 200, 100, 100, 100, 100}
            inw.MadeReportPrinted(iNorma, db2, db2.RowCount - 1, "Detalles de archivo Recolectado ", lblnfilet.Text, 6, 8, isTotal, iColums, sancho, filslin, iAnchos, stabla, iini, 0, False)
        ElseIf i = 2 Then
            iColums = {0, 1, 3, 4, 7, 8, 9, 10, 11, 12}
            sancho = {100, 200, 100, 100, 100, 100, 100, 100, 100, 100}
            filslin = {0, 100, 200, 100, 100, 100, 100, 100, 100, 100}
            iAnchos = {0, 0, 1, 1, 1, 1, 1, 1, 1, 1}
            ' Only the previous existence and its cost have totals, taken from the labels
            ' Sumar_Resultados fills. The other cells are blank.
            stabla = {"", "Totales de (" + lblrescnt.Text + ") Items", lbltexisrest.Text, lbltotalres1.Text, "", "", "", "", "", ""}
            iini = {100, 100, 200, 100, 100, 100, 100, 100, 100, 100}
            inw.MadeReportPrinted(iNorma, dbresult, dbresult.RowCount - 1, lblresultar.Text, "", 6, 7, isTotal, iColums, sancho, filslin, iAnchos, stabla, iini, 0, True)
        ElseIf i = 3 Then
            ' The history grid prints all four of its columns with an empty totals row.
            iColums = {0, 1, 2, 3}
            sancho = {100, 150, 150, 400}
            filslin = {0, 100, 150, 200}
            iAnchos = {0, 0, 1, 0}
            stabla = {"", "", "", ""}
            iini = {0, 100, 200, 100}
            inw.MadeReportPrinted(iNorma, dbhistorico, dbhistorico.RowCount - 1, "Listado de Histórico de Procesos Aplicados", "", 7, 8, isTotal, iColums, sancho, filslin, iAnchos, stabla, iini, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' The columns and rows are rebuilt before the file check, so a missing log leaves an empty
    ''' grid and returns False.
    ''' </summary>
    Private Function ListarHistorico() As Boolean
        dbhistorico.Columns.Clear()
        dbhistorico.Columns.Add(0, "Fecha")
        dbhistorico.Columns.Add(1, "Exist. Ajustada")
        dbhistorico.Columns.Add(2, "Total. Costo " + Mone.ToString)
        dbhistorico.Columns.Add(3, "Archivo")
        dbhistorico.Columns(0).Width = 100
        dbhistorico.Columns(1).Width = 150
        dbhistorico.Columns(2).Width = 150
        dbhistorico.Columns(3).Width = 300
        dbhistorico.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbhistorico.Rows.Clear()
        Dim NomTemp As String = TempRuta + "Mprocsshistoric.dat"
        If My.Computer.FileSystem.FileExists(NomTemp) = False Then Exit Function
        Dim Sbk As New StringBuilder()
        Try
            dbhistorico.Rows.Clear()
            FileOpen(1, NomTemp, OpenMode.Input)
            Do While Not EOF(1)
                Dim Row1 As String() = New String(5) {}
                ' Each log line is tab-split, and its first four fields fill date, adjusted
                ' existence, cost and report name. A line with fewer fields throws, which returns
                ' False with a partly filled grid.
                Row1 = Split(LineInput(1), vbTab)

                dbhistorico.Rows.Add(Row1(0), Row1(1), Row1(2), Row1(3))
            Loop
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Appends one line whose four fields match the columns ListarHistorico reads. For enfilette
    ''' "A1", the fourth field is "Rpdc_A1_89u", the base name of the snapshot that
    ''' AlmacenarResultadodeProcesos writes for the same name.
    ''' </summary>
    Private Function AlmacenarHistoricoLines(enfilette As String) As Boolean
        Dim NomTemp As String = TempRuta + "Mprocsshistoric.dat"
        Try
            FileOpen(1, NomTemp, OpenMode.Append)
            ' The line records the current date label and the adjusted existence and cost labels
            ' as they stand when this method is called.
            PrintLine(1, Main.LblFecaja.Text + vbTab + lblexajust.Text + vbTab + lblexajustot.Text + vbTab + "Rpdc_" + enfilette + "_89u")
            FileClose(1)
            Return True
        Catch ex As Exception
            Return False
        Finally
            FileClose(1)
        End Try
    End Function
End Class
