' Holds the salesperson screen's list, detail lookup, payment history and one-page printout, all
' working on shared form controls and shared data objects (MyCommand, MyAdapter, MyData, CoN).
' Cargar_Vendedores fills the Db1 grid from the vendedores table. Double-clicking a grid row or
' pressing Enter on it passes that row's ID through Laccion1 to FindVende, which loads the detail
' fields and toolbar state and then calls Cargar_HistPay to read the history file. VendeYOMIsmo
' prints whatever the detail controls currently show, so FindVende must run before printing for
' the page to carry real data. Slrow links the grid click and key handlers to the row that is
' opened.
Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    Private Sub Cargar_Vendedores()
        ' Columns are cleared as well as rows, so each call rebuilds the grid from scratch instead
        ' of adding duplicate columns.
        Db1.Columns.Clear()
        Db1.Rows.Clear()
        Db1.Columns.Add(0, "ID")
        Db1.Columns.Add(1, "Vendedor")
        Db1.Columns.Add(2, "Cédula")
        Db1.Columns.Add(3, "Area de Ventas")
        Db1.Columns.Add(4, "Porcentaje Comisión")

        ' Column 2 (Cédula) keeps the grid's default width.
        Db1.Columns(0).Width = 50
        Db1.Columns(1).Width = 300
        Db1.Columns(3).Width = 200
        Db1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The headers are already built at this point, so a failed connection leaves an empty grid
        ' that still has its columns.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Sub

        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select vidvende, vnombre, vrif, varea,vporcnt from vendedores order by vnombre asc;"
        Dim i As Integer
        MyAdapter.SelectCommand = MyCommand
        Try
            ' Rows are cleared again after Fill and just before adding, so a successful load
            ' replaces whatever the grid held.
            MyAdapter.Fill(MyData)
            Db1.Rows.Clear()
            If MyData.Rows.Count > 0 Then
                For i = 0 To (MyData.Rows.Count - 1)
                    ' The cell order must match the five columns added above. The name is
                    ' upper-cased for display, and the commission percentage is formatted by
                    ' My_Formati with decTot.
                    Db1.Rows.Add(MyData.Rows(i).Item("vidvende").ToString,
                                  MyData.Rows(i).Item("vnombre").ToString.ToUpper,
                                       MyData.Rows(i).Item("vrif").ToString,
                                         MyData.Rows(i).Item("varea").ToString,
                                             My_Formati(MyData.Rows(i).Item("vporcnt").ToString, decTot, 1))
                Next
            End If
            ' MyData is disposed only on the success path. On an exception the handler closes the
            ' connection and nothing else.
            MyData.Dispose()
            CN_Close(CoN)
        Catch ex As Exception
            ' Any error during Fill or row building is swallowed, and the grid keeps whatever rows
            ' were added before the failure.
            CN_Close(CoN)
        End Try
    End Sub
    ''' <summary>
    ''' Loads one salesperson by ID into the detail controls and returns True only when a row was
    ''' found. The toolbar's edit, delete and calculate buttons are turned on only in that case.
    ''' </summary>
    Public Function FindVende(bfind As Integer) As Boolean
        ' An ID of 0 returns False before any control is cleared or any connection is opened.
        If bfind = 0 Then Return False

        ' Exit Function here returns the Boolean default, False, so a connection failure looks
        ' like "not found" to the caller.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from vendedores where vidvende=" & bfind
        LimpiarCtrl()

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim llavesi As Boolean = False
            ' The buttons are disabled before the lookup so that an empty result leaves them off.
            TlEdit.Enabled = False
            TlKill.Enabled = False
            Tlcalcular.Enabled = False
            If MyData.Rows.Count > 0 Then
                LblIdVende.Text = MyData.Rows(0).Item("vidvende").ToString
                Txtvendedor.Text = MyData.Rows(0).Item("vnombre").ToString
                Txtnnomina.Text = MyData.Rows(0).Item("vidnomina").ToString
                Txtarea.Text = MyData.Rows(0).Item("varea").ToString
                txtrif.Text = MyData.Rows(0).Item("vrif").ToString
                TxtPOrcent.Text = My_Formati(MyData.Rows(0).Item("vporcnt").ToString, decTot, 1)
                ' vfecha1 is converted from year-month-day form by FechaFormatedCustomFromYMD
                ' before display.
                LblFechaLastCom.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("vfecha1").ToString)
                LblTotalLastComi.Text = My_Formati(MyData.Rows(0).Item("vcomiantes").ToString, decTot, 1)
                LblLastMOnto.Text = My_Formati(MyData.Rows(0).Item("vtotalanulado").ToString, decTot, 1)
                ' Val turns a blank or non-numeric vminomina into 0 instead of throwing.
                LblNroUltimoRecibo.Text = Val(MyData.Rows(0).Item("vminomina").ToString)
                llavesi = True
                Tlcalcular.Enabled = True
                TlEdit.Enabled = True
                TlKill.Enabled = True
            End If

            ' The history is reloaded even when no row matched, because bfind is non-zero at this
            ' point.
            Cargar_HistPay(bfind)
            CN_Close(CoN)
            Return llavesi

        Catch ex As Exception
            ' An exception leaves the detail controls partly filled but forces the buttons off and
            ' returns False.
            TlEdit.Enabled = False
            TlKill.Enabled = False
            Tlcalcular.Enabled = False
            CN_Close(CoN)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Rebuilds the history grid, then fills it from a pipe-delimited text file for the
    ''' salesperson.
    ''' </summary>
    Private Sub Cargar_HistPay(idseal As Integer)
        Dim dr As String
        DbHist.Columns.Clear()
        DbHist.Rows.Clear()
        DbHist.Columns.Add(0, "Fecha")
        DbHist.Columns.Add(1, "Desde")
        DbHist.Columns.Add(2, "Hasta")
        DbHist.Columns.Add(3, "Comisión Total")
        DbHist.Columns.Add(4, "Total Monto")
        DbHist.Columns.Add(5, "Moneda")
        DbHist.Columns.Add(6, "Recibo Nro.")
        DbHist.Columns(0).Width = 100
        DbHist.Columns(1).Width = 90
        DbHist.Columns(2).Width = 90
        DbHist.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbHist.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' With ID 0 the grid keeps its headers but gets no rows, and no folder or file is touched.
        If idseal = 0 Then Exit Sub

        ' The folder is created if it is missing, even when no history file will be found in it.
        Dim Ruta As String = RutaMain.ToString & EmpFolder & "Cuentas\Sealers\"
        If My.Computer.FileSystem.DirectoryExists(Ruta) = False Then
            My.Computer.FileSystem.CreateDirectory(Ruta)
        End If
        ' The file name comes from Val(LblIdVende.Text), not from idseal, so it depends on
        ' FindVende having filled that label first. For example, a label of "7" opens Nlist7.dat.
        If My.Computer.FileSystem.FileExists(Ruta & "Nlist" & Val(LblIdVende.Text) & ".dat") = False Then Exit Sub
        Dim mline As String()
        Try
            FileOpen(1, Ruta & "Nlist" & Val(LblIdVende.Text) & ".dat", OpenMode.Input)
            Do While Not EOF(1)
                ' Appending "|" adds one empty trailing field. For example, a 10-field line
                ' "a|b|c|d|e|f|g|h|i|j" splits into 11 items, and mline(9) is "j".
                dr = LineInput(1) & "|"
                mline = Split(dr, "|")
                ' Fields 6 to 8 of each line are not shown, and field 9 fills the receipt column.
                ' A line with fewer than 10 fields throws, and the Catch closes file 1, so no
                ' later lines are loaded.
                DbHist.Rows.Add(mline(0), mline(1), mline(2), mline(3), mline(4), mline(5), mline(9))
            Loop
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try

    End Sub
    ''' <summary>
    ''' Enter moves focus through the entry fields in the order name, RIF, area, payroll number.
    ''' </summary>
    Private Sub Txtvendedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtvendedor.KeyPress
        If e.KeyChar = Chr(13) Then txtrif.Focus()
    End Sub
    Private Sub Txtrif_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtrif.KeyPress
        If e.KeyChar = Chr(13) Then Txtarea.Focus()
    End Sub
    Private Sub Txtarea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtarea.KeyPress
        If e.KeyChar = Chr(13) Then Txtnnomina.Focus()
    End Sub
    ''' <summary>
    ''' The clicked row index is kept in Slrow for the double-click and Enter handlers, which open
    ''' Db1.Item(0, Slrow) rather than reading CurrentRow.
    ''' </summary>
    Private Sub Db1_Click(sender As Object, e As EventArgs) Handles Db1.Click
        If Db1.RowCount = 0 Then Exit Sub
        Slrow = Db1.CurrentRow.Index
    End Sub
    Private Sub Db1_DoubleClick(sender As Object, e As EventArgs) Handles Db1.DoubleClick
        If Db1.Rows.Count = 0 Then Exit Sub
        Laccion1(Db1.Item(0, Slrow).Value)
    End Sub
    Private Sub Db1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Db1.KeyPress
        If Db1.RowCount = 0 Then Exit Sub
        If e.KeyChar = Chr(13) Then
            If Db1.Rows.Count = 0 Then Exit Sub
            Laccion1(Db1.Item(0, Slrow).Value)
        End If
    End Sub
    Private Sub Db1_KeyDown(sender As Object, e As KeyEventArgs) Handles Db1.KeyDown
        ' Enter moves the grid to the next row before KeyPress, so the row is taken here.
        If e.KeyCode = Keys.Enter AndAlso Db1.CurrentRow IsNot Nothing Then Slrow = Db1.CurrentRow.Index
    End Sub
    ''' <summary>
    ''' The grid's ID string is converted to Integer for FindVende. The result is ignored, and the
    ''' second tab is selected whether or not a row was found.
    ''' </summary>
    Private Sub Laccion1(bfind As String)
        FindVende(bfind)
        TabControl1.SelectTab(1)
    End Sub
    ''' <summary>
    ''' PrintPage handler that draws a single page from the current detail controls: a company
    ''' header, a salesperson block, a last-commission block and a footer.
    ''' </summary>
    Private Sub VendeYOMIsmo(sender As Object, ByVal ev As Drawing.Printing.PrintPageEventArgs)
        Dim fuente As New Font("Arial", 12, FontStyle.Bold)
        Dim fuente2 As New Font("Arial", 8, FontStyle.Bold)
        ' Drawing starts 70 units above and to the left of the margins. For example, a top margin
        ' of 100 gives a first ypos of 30.
        Dim ypos As Single = ev.MarginBounds.Top - 70
        Dim leftm As Single = ev.MarginBounds.Left - 70
        Dim strFormat As New StringFormat
        Dim strFormatCentro As New StringFormat(StringFormatFlags.NoClip)
        Dim StrFormatIzq As New StringFormat(StringFormatFlags.NoClip)
        strFormatCentro.Alignment = StringAlignment.Center
        StrFormatIzq.Alignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Far
        ' The logo is drawn only if the file exists. Using releases the image file after drawing.
        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios\logo.png") Then
            Using logo As Image = Image.FromFile(RutaMain.ToString & EmpFolder & "Servicios\logo.png")
                ev.Graphics.DrawImage(logo, ev.MarginBounds.Width + 70, ypos, 100, 100)
            End Using
        End If
        ev.Graphics.DrawString(NombreEmpresa.ToString, fuente, Brushes.DarkBlue, leftm, ypos)
        ypos += fuente.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(IDpais.ToString & " " & RifEmpresa.ToString, fuente2, Brushes.Black, leftm, ypos)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 7, FontStyle.Regular)
        ' The date is read from the Main form's LblFecaja label and right-aligned at
        ' MarginBounds.Width + 60.
        ev.Graphics.DrawString("Fecha " & Main.LblFecaja.Text, fuente2, Brushes.Black, ev.MarginBounds.Width + 60, ypos, strFormat)
        ypos += fuente2.GetHeight(ev.Graphics) + 3
        ev.Graphics.DrawString(DirEmpresa.ToString, fuente2, Brushes.Black, leftm, ypos)
        ypos += fuente2.GetHeight(ev.Graphics) + 2

        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Teléfonos: " & TelEmpresa.ToString, fuente2, Brushes.Black, leftm, ypos)
        ypos += fuente2.GetHeight(ev.Graphics)
        ev.Graphics.DrawString("Pagina " & Page1, fuente2, Brushes.Black, ev.MarginBounds.Width + 60, ypos, strFormat)
        ypos += fuente.GetHeight(ev.Graphics) + 30
        '---------------------------------------------------------------------------------------
        Dim Rect0 As New Rectangle(leftm, ypos, ev.MarginBounds.Width + 160, 20)
        ' In the blocks below, captions are right-aligned to end at leftm + 150, values start at
        ' leftm + 160, and a gray vertical line at leftm + 155 separates them.
        ev.Graphics.DrawString("Información General del Vendedor", fuente, Brushes.Blue, Rect0, strFormatCentro)
        ypos += fuente.GetHeight(ev.Graphics) + 10
        ev.Graphics.DrawLine(Pens.Gray, leftm + 155, ypos, leftm + 155, ypos + 80)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Nombre del Vendedor", fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Txtvendedor.Text.ToUpper, fuente2, Brushes.Black, leftm + 160, ypos)
        ypos += fuente2.GetHeight(ev.Graphics) + 5
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(IDpais.ToString & " de Vendedor", fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(txtrif.Text.ToUpper, fuente2, Brushes.Black, leftm + 160, ypos)

        ' The ID and percentage pair uses a second column with the same pattern shifted by 350:
        ' caption ending at leftm + 500, line at 505, value at 510.
        ev.Graphics.DrawLine(Pens.Gray, leftm + 505, ypos, leftm + 505, ypos + 60)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("ID", fuente2, Brushes.Black, leftm + 500, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(LblIdVende.Text.ToUpper, fuente2, Brushes.Black, leftm + 510, ypos)
        ypos += fuente2.GetHeight(ev.Graphics) + 5
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Area de Ventas", fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 10, FontStyle.Bold)
        ev.Graphics.DrawString(Txtarea.Text.ToUpper, fuente2, Brushes.Black, leftm + 160, ypos)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(" Porcentaje", fuente2, Brushes.Black, leftm + 500, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 10, FontStyle.Bold)
        ' The percentage slot always prints this fixed text. TxtPOrcent is not read anywhere in
        ' this method.
        ev.Graphics.DrawString("No definido  %", fuente2, Brushes.Black, leftm + 510, ypos)

        ypos += fuente2.GetHeight(ev.Graphics) + 5

        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)

        ypos += fuente2.GetHeight(ev.Graphics)
        Dim Rect3 As New Rectangle(leftm, ypos, ev.MarginBounds.Width + 160, 20)
        ev.Graphics.DrawString("Detalles Actuales de Ultimas comisiones pagadas", fuente, Brushes.Blue, Rect3, strFormatCentro)
        ypos += fuente.GetHeight(ev.Graphics) + 20
        ev.Graphics.DrawLine(Pens.Gray, leftm + 155, ypos, leftm + 155, ypos + 30)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ' Captions in this block come from the form's Label3, Label6 and Label19 text, so renaming
        ' those labels changes the printout.
        ev.Graphics.DrawString(Label3.Text, fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Bold)
        ev.Graphics.DrawString(LblFechaLastCom.Text, fuente2, Brushes.Black, leftm + 160, ypos)

        ypos += fuente2.GetHeight(ev.Graphics) + 10
        ev.Graphics.DrawLine(Pens.Gray, leftm + 155, ypos, leftm + 155, ypos + 30)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(Label6.Text, fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Bold)
        ev.Graphics.DrawString(LblTotalLastComi.Text, fuente2, Brushes.Black, leftm + 160, ypos)

        ypos += fuente2.GetHeight(ev.Graphics) + 10
        ev.Graphics.DrawLine(Pens.Gray, leftm + 155, ypos, leftm + 155, ypos + 30)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString(Label19.Text, fuente2, Brushes.Black, leftm + 150, ypos, strFormat)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 8, FontStyle.Bold)
        ev.Graphics.DrawString(LblLastMOnto.Text, fuente2, Brushes.Black, leftm + 160, ypos)

        ypos += fuente2.GetHeight(ev.Graphics) + 10

        ypos += fuente2.GetHeight(ev.Graphics)
        fuente2.Dispose()
        fuente2 = New Font("Arial", 6, FontStyle.Regular)
        ' The footer is placed 20 units below the bottom margin, independent of ypos.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example", fuente2, Brushes.Black, leftm, ev.MarginBounds.Bottom + 20)
        fuente2.Dispose()
        fuente.Dispose()
        ' Setting HasMorePages to False limits the job to this one page, however long the history
        ' is.
        ev.HasMorePages = False
    End Sub
End Class
