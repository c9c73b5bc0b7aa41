' Drives a sales-document listing form. A period selector fills two date pickers from the cash
' date on the main form, and a caption label is kept in step with that period. The selected row of
' grid Db1 opens either as a document or as a receipt. Grid rows can be exported to a delimited
' text file, each row expanded with the product lines returned by EncontrarProdutsEn. Report and
' search forms are opened for the current period. Period changes and date edits all end in
' Seleccionar, which keeps lblOpcione and CmbMoving.Tag describing the active range, while
' ListarEstaciones fills the station filter from the stations table.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Text

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the row at index Slrow1. Column 1 holds the type code, and columns 2, 3 and 0 are
    ''' passed on. The four listed codes go through MostrarMyDocumento and the Emisiones dialog, and
    ''' every other code goes through MostrarReciboHistorico and EmiteRecibos.
    ''' </summary>
    Private Sub Proceder()
        ' An empty grid has no row for Slrow1 to point at, so the method returns before reading
        ' any cell.
        If Db1.Rows.Count < 1 Then
            Exit Sub
        End If
        ' Slrow1 must be a valid row index here, and the cell value is converted implicitly to
        ' String for the comparisons below.
        Dim Tiposito As String = Db1.Item(1, Slrow1).Value

        If Tiposito = "FCT" Or Tiposito = "NCD" Or Tiposito = "NDB" Or Tiposito = "NTE" Then
            If MostrarMyDocumento(Db1(2, Slrow1).Value, Db1(3, Slrow1).Value, Tiposito, Db1(0, Slrow1).Value, False, 1) Then
                Emisiones.ShowDialog()
            Else
                MsgBox("¡Imposible mostrar el Documento seleccionado!", MsgBoxStyle.Exclamation, "Datos no encontrados")
            End If
            Exit Sub
        Else
            If MostrarReciboHistorico(Db1(2, Slrow1).Value, Db1(3, Slrow1).Value, Tiposito, 1) Then
                EmiteRecibos.ShowDialog()
            Else
                MsgBox("¡Imposible mostrar el Documento seleccionado!", MsgBoxStyle.Exclamation, "Datos no encontrados")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds the nine period choices. Cmbmoving_SelectedIndexChanged and Seleccionar compare against
    ''' these exact texts, so renaming an item here means renaming it in both places.
    ''' </summary>
    Friend Sub InicioReporte()
        CmbMoving.Items.Clear()
        CmbMoving.Items.Add("HOY")
        CmbMoving.Items.Add("AYER")

        CmbMoving.Items.Add("EL DIA")
        CmbMoving.Items.Add("MES ACTUAL")
        CmbMoving.Items.Add("MES ANTERIOR")
        CmbMoving.Items.Add("MES")
        CmbMoving.Items.Add("AÑO ACTUAL")
        CmbMoving.Items.Add("AÑO ANTERIOR")
        CmbMoving.Items.Add("POR RANGO")

        CmbMoving.Text = "HOY"

        ' Called directly so the caption shows the default period even before any picker value
        ' changes.
        Seleccionar(False)

    End Sub

    Private Sub Cmbmoving_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMoving.GotFocus


    End Sub

    ''' <summary>
    ''' Every key except Enter is replaced by the null character, so nothing can be typed into the
    ''' selector and its text stays one of the listed items.
    ''' </summary>
    Private Sub Cmbmoving_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMoving.KeyPress

        Select Case e.KeyChar
            Case ChrW(Keys.Enter)

            Case Else
                e.KeyChar = ChrW(0)
        End Select

    End Sub

    ''' <summary>
    ''' Recomputes Date1 and Date2 from the chosen period, treating the text of Main.LblFecaja as
    ''' today. Both pickers start disabled, and only EL DIA, MES and POR RANGO enable the pickers
    ''' the user must fill in.
    ''' </summary>
    Private Sub Cmbmoving_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMoving.SelectedIndexChanged
        Date1.Enabled = False
        Date2.Enabled = False
        Dim NewDate1, NewDate2 As Date


        If CmbMoving.Text = "AYER" Then
            ' One day before the cash date, used for both ends of the range. A cash date of 1
            ' March gives the last day of February for Date1 and Date2.
            NewDate1 = CType(DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString, Date)
            NewDate2 = NewDate1


        ElseIf CmbMoving.Text = "EL DIA" Then
            NewDate1 = CDate(Main.LblFecaja.Text)
            NewDate2 = CDate(Main.LblFecaja.Text)
            Date1.Enabled = True
            Date1.Focus()

        ElseIf CmbMoving.Text = "MES ACTUAL" Then
            ' Runs from Inicio_del_Mes of the cash date up to the cash date itself. DateSerial
            ' rebuilds that end date from its year, month and day, which drops any time of day.
            NewDate1 = CDate(Inicio_del_Mes(Main.LblFecaja.Text))
            Dim LaFech = CDate(Main.LblFecaja.Text)
            NewDate2 = DateSerial(LaFech.Year, LaFech.Month, LaFech.Day)

        ElseIf CmbMoving.Text = "MES ANTERIOR" Then
            ' Steps back one month before taking month bounds. DateAdd clamps the day, so a cash
            ' date of 31 March becomes the last day of February instead of failing.
            NewDate1 = CType(DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString, Date)
            NewDate1 = CDate(Inicio_del_Mes(NewDate1))
            NewDate2 = CDate(Fin_del_Mes(NewDate1))

        ElseIf CmbMoving.Text = "MES" Then
            ' Takes the month from whatever Date1 already holds, so this choice follows the picker
            ' rather than the cash date.
            NewDate1 = CDate(Inicio_del_Mes(Date1.Value)) 'Permite calcular la fecha de inicio del mes
            NewDate2 = CDate(Fin_del_Mes(NewDate1))

            Date1.Enabled = True
            Date1.Focus()

        ElseIf CmbMoving.Text = "AÑO ACTUAL" Then
            NewDate1 = CDate(Inicio_del_Año(Main.LblFecaja.Text))
            Dim LaFech = CDate(Main.LblFecaja.Text)
            NewDate2 = DateSerial(LaFech.Year, LaFech.Month, LaFech.Day)

        ElseIf CmbMoving.Text = "AÑO ANTERIOR" Then
            ' Steps back one year first. A cash date of 29 February clamps to 28 February of the
            ' previous year before Inicio_del_Año and Fin_del_Año are applied.
            NewDate1 = CType(DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString, Date)
            NewDate1 = CDate(Inicio_del_Año(NewDate1))
            NewDate2 = CDate(Fin_del_Año(NewDate1))


        ElseIf CmbMoving.Text = "POR RANGO" Then
            ' Both ends start at the cash date and both pickers are enabled for a free range.
            NewDate1 = CDate(Main.LblFecaja.Text)
            NewDate2 = CDate(Main.LblFecaja.Text)

            Date1.Enabled = True
            Date2.Enabled = True
            Date1.Focus()


        Else
            ' HOY, and any text not matched above, both land here as a single-day range on the
            ' cash date.
            NewDate1 = CDate(Main.LblFecaja.Text)
            NewDate2 = CDate(Main.LblFecaja.Text)


        End If
        ' A picker raises ValueChanged only when its value actually changes, and that handler
        ' calls Seleccionar. The explicit call below covers the case where neither date moved.
        Date1.Value = NewDate1
        Date2.Value = NewDate2

        Seleccionar(False)
    End Sub

    ''' <summary>
    ''' Builds the caption from the selected period. With Chispa False the caption is prefixed with
    ''' "Reporte de Documentos"; with True the prefix is empty, so report titles can append
    ''' lblOpcione.Text directly. CmbMoving.Tag keeps the period text alone.
    ''' </summary>
    Private Sub Seleccionar(Optional ByVal Chispa As Boolean = False)
        Dim LaFech = Date1.Value

        If Chispa = False Then
            lblOpcione.Tag = "Reporte de Documentos"
        Else
            lblOpcione.Tag = ""
        End If

        Dim mens1 As String = ""
        If CmbMoving.Text = "HOY" Then
            ' With + and a String operand, the date is converted to its string form, so HOY, AYER
            ' and EL DIA show only Date1.
            mens1 = " De " + CmbMoving.Text + " (" + Date1.Value + ")"
        ElseIf CmbMoving.Text = "AYER" Then
            mens1 = " De " + CmbMoving.Text + " (" + Date1.Value + ")"
        ElseIf CmbMoving.Text = "EL DIA" Then
            mens1 = " De " + CmbMoving.Text + " (" + Date1.Value + ")"
            ' Keeps EL DIA a single day. Writing Date2 re-enters Seleccionar through
            ' Date2_ValueChanged once, and the second pass writes the same value, so the re-entry
            ' stops there.
            Date2.Value = Date1.Value
        ElseIf CmbMoving.Text = "MES ACTUAL" Then
            ' Month and year captions read LaFech, the Date1 value captured at the start, not
            ' Date2.
            mens1 = " Del Mes " + Dev_Mes(CInt(Val(LaFech.Month))) + " - " & LaFech.Year
        ElseIf CmbMoving.Text = "MES ANTERIOR" Then
            mens1 = " Del Mes " + Dev_Mes(CInt(Val(LaFech.Month))) + " - " & LaFech.Year
        ElseIf CmbMoving.Text = "MES" Then
            mens1 = " Del Mes " + Dev_Mes(CInt(Val(LaFech.Month))) + " - " & LaFech.Year
            ' For MES, Date2 follows Date1 to the end of its month whenever Date1 changes.
            Date2.Value = Fin_del_Mes(Date1.Value)
        ElseIf CmbMoving.Text = "AÑO ACTUAL" Then
            mens1 = " Del Año " & LaFech.Year
        ElseIf CmbMoving.Text = "AÑO ANTERIOR" Then
            mens1 = " Del Año " & LaFech.Year
        ElseIf CmbMoving.Text = "POR RANGO" Then
            mens1 = " Por Rango Desde (" + Date1.Value + ") Hasta (" + Date2.Value + ")"
        End If
        lblOpcione.Text = lblOpcione.Tag & mens1
        CmbMoving.Tag = mens1


    End Sub

    ''' <summary>
    ''' Enter moves on to Date2 when a range is being entered, and otherwise runs the query at once.
    ''' </summary>
    Private Sub Date1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Date1.KeyPress
        If e.KeyChar = ChrW(13) Then
            If Date2.Enabled = True Then
                Date2.Focus()
            Else
                Me.TlConsultar.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in Date2 runs the query only while the consult button is enabled.
    ''' </summary>
    Private Sub Date2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Date2.KeyPress
        If e.KeyChar = ChrW(13) Then
            If TlConsultar.Enabled = True Then
                TlConsultar.PerformClick()
            End If
        End If
    End Sub

    Private Sub Date2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub Date1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Date1.ValueChanged
        Seleccionar()
    End Sub

    ''' <summary>
    ''' Loads each FCT, NCD or NDB row into Emisiones and appends it to nfile through
    ''' ExportarFacturita. Unlike Proceder, NTE rows are not exported. The success count is shown
    ''' only when it is above zero.
    ''' </summary>
    Private Sub ExportarDocumentosIndividuales(ByVal nfile As String)
        Dim count1, Documentos As Integer
        For count1 = 0 To Db1.Rows.Count - 1
            If Db1(1, count1).Value = "FCT" Or Db1(1, count1).Value = "NCD" Or Db1(1, count1).Value = "NDB" Then
                Dim Tipe As String = Db1(1, count1).Value
                If MostrarMyDocumento(Db1(2, count1).Value, Db1(3, count1).Value, Tipe, Db1(0, count1).Value, False, 1) Then
                    If Emisiones.ExportarFacturita(nfile, Tipe) Then
                        Documentos += 1
                    End If
                End If
            End If
        Next
        If Documentos > 0 Then
            MsgBox("¡Se han exportado " & Documentos & " Documentos !", MsgBoxStyle.Information, "Exportado Satisfactoriamente")
        End If
        ' Emisiones is closed and disposed after the loop whether or not anything was exported.
        Emisiones.Close()
        Emisiones.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the grid passed as subji to nfile: a company name and tax-id line, the titles, a
    ''' header row, one line per grid row, then FinalLine. Any exception closes the file and returns
    ''' False.
    ''' </summary>
    Public Function ExportarH1(ByVal subji As Object, ByVal titulos As String, ByVal nfile As String, ByVal FinalLine As String) As Boolean
        Dim Midtgv As DataGridView = subji
        Dim txt As New StringBuilder
        Try
            ' The separator defaults to a tab. Only a name ending in .CSV, in any letter case,
            ' switches it to a semicolon.
            Dim aliner As String = "" & vbTab & ""
            If aliner = "" Then
                aliner = ";"
            End If
            If Microsoft.VisualBasic.Strings.Right(nfile, 4).ToUpper = ".CSV" Then
                aliner = ";"
            End If
            txt.Append(ModMain.NombreEmpresa.ToString)
            txt.Append(ModMain.RifEmpresa.ToString)
            txt.Append(vbCrLf)

            txt.Append(titulos)
            txt.Append(vbCrLf)
            txt.Append("Fecha" + aliner + "Tipo" + aliner + "Documento # " + aliner + "Pedido" + aliner + "Cliente" + aliner + ModMain.IDpais.ToString + aliner + "Vendedor" + aliner + "Detalles" + aliner + "Cantidad" + aliner + "Codigo" + aliner + "Descripción" + aliner + "Departamento" + aliner + "Precio" + aliner + "Dcto x UNI" + aliner + "Precio - Dcto." + aliner + "Total" + aliner + ModMain.IVApais.ToString + " %" + aliner + ModMain.IVApais.ToString + aliner + "Costos" + aliner + "Otros Datos" + aliner + "Otros Datos" + vbCrLf)
            Dim l As Integer
            For l = 0 To Midtgv.Rows.Count - 1
                ' Row l of the exported grid is paired with row l of Db1, whose column 5 decides
                ' whether the row is treated as void.
                Dim Estado As String = Db1(5, l).Value
                Dim IsAnulado As Boolean = False
                If Estado.ToUpper = "ANULADO" Then
                    IsAnulado = True
                End If
                ' Base fields come from columns 0, 1, 3, 2, 5, 6, 25 and 26, in that order. They
                ' are reused as the fallback line when no product detail is found.
                Dim perrs As String = Midtgv(0, l).Value & aliner & Midtgv(1, l).Value & aliner & Midtgv(3, l).Value & aliner & Midtgv(2, l).Value & aliner & Midtgv(5, l).Value & aliner & Midtgv(6, l).Value & aliner & Midtgv(25, l).Value & aliner & Midtgv(26, l).Value
                ' EncontrarProdutsEn returns pipe-separated text. The pipes become the chosen
                ' separator, and line feeds are stripped before the text is appended.
                Dim LaLinea As String = EncontrarProdutsEn(perrs, Midtgv(2, l).Value, Midtgv(1, l).Value, Midtgv(0, l).Value, IsAnulado).Replace("|", aliner).Replace(vbLf, "")
                If LaLinea <> "" Then
                    txt.Append(LaLinea.ToString + vbCrLf)
                Else
                    txt.Append(perrs + aliner + "Información No disponible ... " + vbCrLf)
                End If
            Next
            txt.Append(FinalLine)
            ' File number 1 is opened in Output mode, which replaces any existing file. PrintLine
            ' then writes the whole buffer in one call.
            FileOpen(1, nfile, OpenMode.Output)
            PrintLine(1, txt.ToString)
            FileClose(1)
            Return True
        Catch ex As Exception
            ' Closing in the handler releases file number 1, so a later export can open it again.
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the credit-sales data and then calls Seleccionar(True), so the report title gets only
    ''' the period text. Label1 of Lreports is set to 23 here, while the three collection-style
    ''' reports below set it to 22.
    ''' </summary>
    Private Sub informeDeVentasACreditoPorCobrarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformeDeVentasACreditoPorCobrarToolStripMenuItem.Click
        VerificarConten()
        If Otr_ReporteVentasaCredito() Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Ventas a Crédito - " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "23"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", MsgBoxStyle.Exclamation, "Reportes")
        End If

    End Sub
    Private Sub ReporteDeCobrosPorVentasACreditoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformeDeCobrosPorVentasACreditoToolStripMenuItem.Click
        VerificarConten()
        MsgBox("¡Para este reporte es Necesario tener a la vista Todos los Documentos!", MsgBoxStyle.Information, "Reportes Determinado")
        TodoToolStripMenuItem1.PerformClick()

        If Otr_ReportedeCobranza(0) Then
            Seleccionar(True)

            Lreports.lbltitulor.Text = "Cobros Realizados por Ventas a Crédito " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "22"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", MsgBoxStyle.Exclamation, "Reportes")

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the collection report, with argument 1.
    ''' </summary>
    Private Sub ReporteDeAbonosPorApartadosToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformeDeAbonosPorApartadosToolStripMenuItem1.Click
        VerificarConten()
        MsgBox("¡Para este reporte es Necesario tener a la vista Todos los Documentos!", MsgBoxStyle.Information, "Reportes Determinado")
        TodoToolStripMenuItem1.PerformClick()

        If Otr_ReportedeCobranza(1) Then
            Seleccionar(True)

            Lreports.lbltitulor.Text = "Reporte DE PAGOS Y ABONOS POR APARTADOS " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "22"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", MsgBoxStyle.Exclamation, "Reportes")

        End If

    End Sub

    ''' <summary>
    ''' Same flow again, with argument 2.
    ''' </summary>
    Private Sub ReporteDeEgresosSalidasToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InformeDeEgresosSalidasToolStripMenuItem1.Click
        VerificarConten()
        MsgBox("¡Para este reporte es Necesario tener a la vista Todos los Documentos!", MsgBoxStyle.Information, "Reportes Determinado")
        TodoToolStripMenuItem1.PerformClick()

        If Otr_ReportedeCobranza(2) Then
            Seleccionar(True)

            Lreports.lbltitulor.Text = "Reporte DE EGRESOS O SALIDAS " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "22"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", MsgBoxStyle.Exclamation, "Reportes")

        End If

    End Sub
    Private Sub EncontrarSerialesEnDocumentosToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EncontrarSerialesEnDocumentosToolStripMenuItem2.Click
        VerificarConten()

        If Db1.Rows.Count = 0 Then Exit Sub
        Dim Arch1 As New SaveFileDialog
        Dim fecha1 As Date = Date1.Value
        Dim fecha2 As Date = Date2.Value
        Dim Respuesta1 As Int16 = MsgBox("¡Este reporte puede tardar dependiendo del rango solicitado!" + vbNewLine + "¿Desea preparar este reporte de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Reporte Especial")
        If Respuesta1 = MsgBoxResult.No Then Exit Sub
        FindSerial.Text = "Busqueda de Seriales " + CmbMoving.Text
        FindSerial.lblquien.Text = "Seriales"
        FindSerial.lblestado.Text = "Todos"
        FindSerial.Txtpedidito.Enabled = False
        FindSerial.MdiParent = Main
        FindSerial.Show()
    End Sub

    ''' <summary>
    ''' Like the serial search, but with Productos and Especifico, and Txtpedidito enabled and
    ''' focused so a search term can be entered.
    ''' </summary>
    Private Sub EncontrarProductosEnDocumentosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EncontrarProductosEnDocumentosToolStripMenuItem.Click
        VerificarConten()

        If Db1.Rows.Count = 0 Then Exit Sub
        Dim Arch1 As New SaveFileDialog
        Dim fecha1 As Date = Date1.Value
        Dim fecha2 As Date = Date2.Value
        Dim Respuesta1 As Int16 = MsgBox("¡Este reporte puede tardar dependiendo del rango solicitado!" + vbNewLine + "¿Desea preparar este reporte de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Reporte Especial")
        If Respuesta1 = MsgBoxResult.No Then Exit Sub
        FindSerial.Text = "Busqueda de Productos " + CmbMoving.Text
        FindSerial.lblquien.Text = "Productos"
        FindSerial.lblestado.Text = "Especifico"
        FindSerial.Txtpedidito.Enabled = True
        FindSerial.Txtpedidito.Focus()
        FindSerial.MdiParent = Main
        FindSerial.Show()
    End Sub

    ''' <summary>
    ''' Same as the product search, except that lblquien is set to Lotes.
    ''' </summary>
    Private Sub EncontrarLotesEnDocumentosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EncontrarLotesEnDocumentosToolStripMenuItem.Click
        VerificarConten()

        If Db1.Rows.Count = 0 Then Exit Sub
        Dim Arch1 As New SaveFileDialog
        Dim fecha1 As Date = Date1.Value
        Dim fecha2 As Date = Date2.Value
        Dim Respuesta1 As Int16 = MsgBox("¡Este reporte puede tardar dependiendo del rango solicitado!" + vbNewLine + "¿Desea preparar este reporte de todas formas?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Reporte Especial")
        If Respuesta1 = MsgBoxResult.No Then Exit Sub
        FindSerial.Text = "Busqueda de Lotes " + CmbMoving.Text
        FindSerial.lblquien.Text = "Lotes"
        FindSerial.lblestado.Text = "Especifico"
        FindSerial.Txtpedidito.Enabled = True
        FindSerial.Txtpedidito.Focus()
        FindSerial.MdiParent = Main
        FindSerial.Show()
    End Sub

    ''' <summary>
    ''' When the period is not HOY and tlver shows the real-time text, tlver is switched to
    ''' tlverstat's text and the timer stops. Otherwise each tick reruns the query, if allowed, and
    ''' flips the caption between yellow and white, so each refresh shows as a blink.
    ''' </summary>
    Private Sub Tmrefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrefresh.Tick
        If CmbMoving.Text <> "HOY" And tlver.Text = tlvrealtime.Text Then
            tlver.Text = tlverstat.Text
            tmrefresh.Enabled = False
            lblOpcione.ForeColor = Color.Yellow
        Else
            If TlConsultar.Enabled Then
                PushButt1()
                If lblOpcione.ForeColor = Color.Yellow Then
                    lblOpcione.ForeColor = Color.White
                Else
                    lblOpcione.ForeColor = Color.Yellow
                End If
            End If

        End If
    End Sub

    Friend Sub PushButt1()

        TlConsultar.PerformClick()
    End Sub

    Public Sub ListarEstaciones()
        Dim myConnectionString1 As New MySqlConnectionStringBuilder
        myConnectionString1.Server = ModMain.Ser_localHost
        myConnectionString1.Database = ModMain.DBGlobal
        myConnectionString1.UserID = ModMain.UserD3xDRoot
        myConnectionString1.Password = ModMain.PassD3xDRoot
        myConnectionString1.ConnectionTimeout = TimeOutMainSql
        CmbCaja.Items.Clear()
        CmbCaja.Items.Add("Todos")
        Try
            Using cn As New MySqlConnection(myConnectionString1.ToString)
                cn.Open()
                Dim Consulta As String = "select nequipo from stations order by nequipo asc"
                Dim com As New MySqlCommand(Consulta, cn)
                Using dataR1 As MySqlDataReader = com.ExecuteReader()
                    While dataR1.Read
                        CmbCaja.Items.Add(dataR1.GetString("nequipo"))
                    End While
                    cn.Close()
                End Using
            End Using
        Catch ex As Exception

        End Try
    End Sub

End Class
