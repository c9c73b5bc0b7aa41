' Handles the label-printing form: it presets the label options by style, keeps the preview
' captions in step with the checkboxes, and loads the grid from the product table with prices
' converted into the selected currency. It also re-converts those prices when the currency
' changes, and saves and restores the template name and column widths in a local file. PreparaGrid
' must run before the widths are restored, because Local_inicia indexes columns 0–6. Local_Cierra
' writes the file in the same order that Local_inicia reads it back. The toolbar buttons forward
' to menu items through PerformClick, so each action's logic lives in a single handler.
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The TUnombre argument is not used; the branch is picked by cmbpre.Text. "Estilo 1" and
    ''' "Estilo 2" differ only in the third line's caption ("Precio" against "Referencia"). Any
    ''' other text takes the Else branch, which also clears the title, the offer message and the
    ''' background-image path; the first two branches leave those fields as they were.
    ''' </summary>
    Private Sub DefaulT_config(TUnombre As String)
        If cmbpre.Text = "Estilo 1" Then
            chkbarra.CheckState = CheckState.Checked
            chkfecha.CheckState = CheckState.Checked
            chkdatos.CheckState = CheckState.Checked
            chkl1.CheckState = CheckState.Checked
            chkl2.CheckState = CheckState.Checked
            chkl3.CheckState = CheckState.Checked
            txtli1.Text = "Codigo"
            txtli2.Text = "Descripción"
            txtli3.Text = "Precio"
            nu1.Value = 6
            nu2.Value = 6
            nu3.Value = 6
        ElseIf cmbpre.Text = "Estilo 2" Then
            chkbarra.CheckState = CheckState.Checked
            chkfecha.CheckState = CheckState.Checked
            chkdatos.CheckState = CheckState.Checked
            chkl1.CheckState = CheckState.Checked
            chkl2.CheckState = CheckState.Checked
            chkl3.CheckState = CheckState.Checked
            txtli1.Text = "Codigo"
            txtli2.Text = "Descripción"
            txtli3.Text = "Referencia"
            nu1.Value = 6
            nu2.Value = 6
            nu3.Value = 6
        Else
            chkbarra.CheckState = CheckState.Checked
            chkfecha.CheckState = CheckState.Checked
            chkdatos.CheckState = CheckState.Checked
            chkl1.CheckState = CheckState.Checked
            chkl2.CheckState = CheckState.Checked
            chkl3.CheckState = CheckState.Checked
            txtli1.Text = "Codigo"
            txtli2.Text = "Descripción"
            txtli3.Text = "Referencia"
            nu1.Value = 6
            nu2.Value = 6
            nu3.Value = 6
            chktitulo.CheckState = CheckState.Unchecked
            txtmensoferta.Text = ""
            nuoferta.Value = 6
            Me.lblimagenruta.Text = ""
        End If
    End Sub
    Public Sub Local_inicia()
        PreparaGrid()
        ' With no settings file, the grid keeps the column widths PreparaGrid gave it, and the
        ' Catch defaults below are not applied.
        If My.Computer.FileSystem.FileExists(Rutalocal.ToString & "B8Tet8LI.DAT") = False Then Exit Sub
        Dim nada(10) As String
        Dim x As Integer
        Try
            FileOpen(1, Rutalocal.ToString & "B8Tet8LI.DAT", OpenMode.Input)
            Do While Not EOF(1)
                nada(x) = LineInput(1)
                x = x + 1
            Loop
            FileClose(1)
            Me.lblplantilla.Text = nada(0)
            Me.cmbcombo.Text = Me.lblplantilla.Text
            ' Val gives 0 for a missing or non-numeric line. A width below the column's minimum
            ' throws, and the Catch then resets every column to the defaults and clears
            ' lblplantilla, even though cmbcombo has already been set.
            db1.Columns(0).Width = Val(nada(1))
            db1.Columns(1).Width = Val(nada(2))
            db1.Columns(2).Width = Val(nada(3))
            db1.Columns(3).Width = Val(nada(4))
            db1.Columns(4).Width = Val(nada(5))
            db1.Columns(5).Width = Val(nada(6))
            db1.Columns(6).Width = Val(nada(7))
        Catch ex As Exception
            ' The file number is released here as well so that later FileOpen(1, ...) calls, such
            ' as the one in Local_Cierra, can reuse it.
            FileClose(1)
            Me.lblplantilla.Text = ""
            db1.Columns(0).Width = 100
            db1.Columns(1).Width = 100
            db1.Columns(2).Width = 200
            db1.Columns(3).Width = 100
            db1.Columns(4).Width = 50
            db1.Columns(5).Width = 50
            db1.Columns(6).Width = 70
        End Try
    End Sub
    Private Sub PreparaGrid()
        ' The column order is fixed and other code indexes by position: 0 code, 1 description, 2
        ' price, 3 quantity, 4 reference, 5 date, 6 tax. The price column's header carries the
        ' currency shown in lblmoneda.
        db1.Columns.Clear()
        db1.Columns.Add(0, "Código")
        db1.Columns.Add(1, "Descripción")
        db1.Columns.Add(2, "Precio " & lblmoneda.Text)
        db1.Columns.Add(3, "Cantidad")
        db1.Columns.Add(4, "Referencia")
        db1.Columns.Add(5, "Fecha")
        db1.Columns.Add(6, IVApais.ToString)
        db1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub
    ''' <summary>
    ''' The tlmonea click handler runs before saving. Then the template name and one width per
    ''' column are written, which is 8 lines for the seven columns and fits the 11-slot buffer
    ''' Local_inicia reads into. Any error is swallowed, so the settings are simply not saved.
    ''' </summary>
    Private Sub Local_Cierra()
        Try
            tlmonea.PerformClick()
            FileOpen(1, Rutalocal.ToString & "B8Tet8LI.DAT", OpenMode.Output)
            PrintLine(1, lblplantilla.Text)
            For X As Integer = 0 To db1.Columns.Count - 1
                PrintLine(1, db1.Columns(X).Width)
            Next
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try
    End Sub

    Private Sub txtli1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtli1.SelectedIndexChanged
        Me.Label15.Text = Me.txtli1.Text
    End Sub

    Private Sub txtli2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtli2.SelectedIndexChanged
        Me.Label17.Text = Me.txtli2.Text
    End Sub
    Private Sub txtli3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtli3.SelectedIndexChanged
        Me.Label20.Text = Me.txtli3.Text
    End Sub
    ''' <summary>
    ''' A CheckState of 0 is Unchecked; an Indeterminate box is treated like a checked one and shows
    ''' the caption.
    ''' </summary>
    Private Sub chkl1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkl1.CheckedChanged
        If chkl1.CheckState = 0 Then
            Me.Label15.Text = ""
        Else
            Me.Label15.Text = Me.txtli1.Text
        End If
    End Sub
    Private Sub chkl2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkl2.CheckedChanged
        If chkl2.CheckState = 0 Then
            Me.Label17.Text = ""
        Else
            Me.Label17.Text = Me.txtli2.Text
        End If
    End Sub
    Private Sub chkl3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkl3.CheckedChanged
        If chkl3.CheckState = 0 Then
            Me.Label20.Text = ""
        Else
            Me.Label20.Text = Me.txtli3.Text
        End If
    End Sub
    Private Sub chkdatos_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkdatos.CheckedChanged
        If chkdatos.CheckState = 0 Then
            Me.Label24.Text = "No"
        Else
            Me.Label24.Text = "Si"
        End If
    End Sub
    Private Sub chkfecha_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkfecha.CheckedChanged
        If chkfecha.CheckState = 0 Then
            Me.Label22.Text = "No"
        Else
            Me.Label22.Text = "Si"
        End If
    End Sub

    ''' <summary>
    ''' When the box is checked, the barcode preview shows the text chosen in ComboBox1 rather than
    ''' "Si".
    ''' </summary>
    Private Sub chkbarra_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkbarra.CheckedChanged
        If chkbarra.CheckState = 0 Then
            Me.Label13.Text = "No"
        Else
            Me.Label13.Text = Me.ComboBox1.Text
        End If
    End Sub
    ''' <summary>
    ''' An empty grid exits silently, while a missing template is reported before any preview is
    ''' attempted.
    ''' </summary>
    Private Sub VistaPreviaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreviaToolStripMenuItem.Click
        If db1.Rows.Count = 0 Then Exit Sub
        If lblplantilla.Text = "" Then
            MsgBox("¡No existe ninguna plantilla de configuración Seleccionada!", 64, "Configurar Etiqueta")
        Else
            Imp_E(lblplantilla.Text, False)
        End If
    End Sub
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub eliminar_archivitos(ByVal dataChet As String)
        Try
            ' The folder is created if missing so that the listing shown afterwards has a folder
            ' to read. Any error stops the deletion and is reported, and only top-level .prc files are
            ' removed.
            If My.Computer.FileSystem.DirectoryExists(dataChet) = False Then My.Computer.FileSystem.CreateDirectory(dataChet)
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(dataChet, FileIO.SearchOption.SearchTopLevelOnly, "*.prc")
                My.Computer.FileSystem.DeleteFile(foundFile)
            Next
        Catch ex As Exception
            MsgBox("¡No se pudo eliminar el archivo de etiquetas!" & vbCrLf & ex.Message, 48, "Eliminar etiquetas")
        End Try
    End Sub
    ''' <summary>
    ''' Both calls use the same folder, so the list is refreshed straight after the .prc files are
    ''' removed.
    ''' </summary>
    Private Sub EliminarHistorialDeEtiquetasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarHistorialDeEtiquetasToolStripMenuItem.Click
        eliminar_archivitos(RutaMain.ToString & EmpFolder & "Servicios\cde\")
        mostrarFiles(RutaMain.ToString & EmpFolder & "Servicios\cde\")
    End Sub

    ''' <summary>
    ''' A period is turned into a comma first, so "2.5" is typed as "2,5". Backspace, Enter and the
    ''' comma pass through; any other character outside '0'–'9' becomes Chr(0), which the textbox
    ''' ignores. Repeated commas are not blocked here.
    ''' </summary>
    Private Sub txtw_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtw.KeyPress
        If e.KeyChar = "." Then e.KeyChar = ","
        Select Case e.KeyChar
            Case Is = Chr(8), Chr(13), ",", "."
            Case Is < "0", Is > "9"
                e.KeyChar = Chr(0)
        End Select
    End Sub
    Private Sub txtH_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txth.KeyPress
        If e.KeyChar = "." Then e.KeyChar = ","
        Select Case e.KeyChar
            Case Is = Chr(8), Chr(13), ",", "."
            Case Is < "0", Is > "9"
                e.KeyChar = Chr(0)
        End Select
    End Sub

    ''' <summary>
    ''' Runs on leaving the field. Non-numeric text becomes 0 and anything above 10 is capped, so
    ''' "12,5" becomes 10; there is no lower bound. Whether "2,5" counts as numeric depends on the
    ''' current culture's decimal separator.
    ''' </summary>
    Private Sub txth_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txth.LostFocus
        If Not IsNumeric(txth.Text) Then txth.Text = 0
        If CDbl(txth.Text) > 10 Then txth.Text = 10
        txth.Text = My_Formati(CDbl(txth.Text), 2, 0)
        adjustetiquet()
    End Sub
    Private Sub txtW_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtw.LostFocus
        If Not IsNumeric(txtw.Text) Then txtw.Text = 0
        If CDbl(txtw.Text) > 10 Then txtw.Text = 10
        txtw.Text = My_Formati(CDbl(txtw.Text), 2, 0)
        adjustetiquet()
    End Sub
    ''' <summary>
    ''' Nothing happens if the named file is missing. After a deletion the reservation labels and
    ''' the grid are cleared, the folder is relisted, and the first entry is selected again when one
    ''' remains.
    ''' </summary>
    Private Sub deletefila(ByVal linea1 As String)
        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Servicios/cde/" & linea1) = True Then
            Try
                My.Computer.FileSystem.DeleteFile(RutaMain.ToString & EmpFolder & "Servicios/cde/" & linea1)
                lblreserva.Text = ""
                lbldress.Text = vbNullString
                db1.Rows.Clear()
                mostrarFiles(RutaMain.ToString & EmpFolder & "Servicios\cde\")
                If list1.Items.Count > 0 Then list1.SetSelected(0, True)
            Catch ex As Exception
                MsgBox("¡No se pudo eliminar el archivo de etiquetas!" & vbCrLf & ex.Message, 48, "Eliminar etiquetas")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every key except Enter is discarded, so the value can only be picked from the list. Enter
    ''' (Chr(13), which equals Keys.Enter) moves focus to the quantity field.
    ''' </summary>
    Private Sub cmbiva_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbiva.KeyPress
        Select Case e.KeyChar
            Case Is = Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then txtcant.Focus()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        AbrirPedidoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        VistaPreviaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ImprimirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        GuardarPedidoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub etiquet_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Style 36 is Yes/No with a question icon, and a result of 7 means No. Rows with an empty code
    ''' are skipped; a Nothing cell compares equal to "" under VB's string rules.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If db1.Rows.Count = 0 Then Exit Sub
        Dim msj As Short
        Dim cuantos As Integer = 0
        msj = MsgBox("¿Desea actualizar los precios del listado de etiquetas contra el inventario?", 36, "Validar precios")
        If msj = 7 Then Exit Sub

        For cd As Integer = 0 To db1.Rows.Count - 1
            If db1.Item(0, cd).Value <> "" Then
                ' When the product is found, the price written is whatever txtprecio holds after
                ' the lookup. Only prices that are already numeric and above zero are replaced.
                If BuscaEnProductos(db1.Item(0, cd).Value) = True Then
                    If IsNumeric(db1.Item(2, cd).Value) AndAlso CDbl(db1.Item(2, cd).Value) > 0 Then
                        db1.Item(2, cd).Value = txtprecio.Text
                        cuantos = cuantos + 1
                    End If
                Else
                    ' Only codes that are not found are coloured. A found row with a zero or
                    ' non-numeric price is neither updated nor coloured, yet it still counts as
                    ' not updated in the summary, so with 10 rows and 7 updates the message reads
                    ' "7 de 10".
                    ColorearUnaLinea(db1, cd, Color.LightPink)
                End If
            End If
        Next
        lclear()
        MsgBox("¡Se actualizaron (" & cuantos & " de " & db1.Rows.Count & ") Precios del listado!", 64, "Actualización de precios")
        If cuantos < db1.Rows.Count Then
            MsgBox("Los precios que no se actualizaron quedaron resaltados en color", 48, "Añgunos precios no se pudieron actualizar")
        End If
    End Sub
    ''' <summary>
    ''' Saving needs a template name and a non-zero width and height. The LostFocus handlers
    ''' normally keep txtw and txth numeric, so CDbl does not fail on them. The saved configuration
    ''' is re-applied under the same name only when GuardaNiConf returns True.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsalvar.Click
        If cmbcombo.Text = "" Then
            MsgBox("¡No ha seleccionado ninguna plantilla (Tamaño de Etiquetas)!", 48, "Datos incompletos")
            Exit Sub
        ElseIf CDbl(txtw.Text) = 0 Or CDbl(txth.Text) = 0 Then
            MsgBox("¡No existe un tamaño de etiqueta valido para almacenar!", MsgBoxStyle.Exclamation, "Tamaño de etiqueta incorrecto")
            Exit Sub
        Else
            If GuardaNiConf(CStr(cmbcombo.Text)) Then
                MsgBox("¡Configuración Almacenada Satisfactoriamente!", MsgBoxStyle.Information, "Almacenar configuración")
                AplicaRConf(CStr(cmbcombo.Text))
            End If
        End If
    End Sub
    ''' <summary>
    ''' AlgodeChange converts from the old currency held in Tag. Only afterwards is Tag set to the
    ''' new currency; swapping the two steps would make AlgodeChange see equal values and skip the
    ''' conversion.
    ''' </summary>
    Private Sub DeterminaElCambio()
        AlgodeChange()
        lblmoneda.Tag = lblmoneda.Text
        Label2.Text = "Precio " & lblmoneda.Text
    End Sub
    ''' <summary>
    ''' The header is updated every time, but prices are converted only when the currency differs
    ''' from the previous one. Cells that are not numeric are left untouched.
    ''' </summary>
    Private Sub AlgodeChange()
        db1.Columns(2).HeaderText = "Precio " & lblmoneda.Text
        If lblmoneda.Tag = lblmoneda.Text Then
            Exit Sub
        End If
        Dim IRet As Integer
        Dim PRet As Double
        For IRet = 0 To db1.RowCount - 1
            If (IsNumeric(db1.Item(2, IRet).Value)) Then
                PRet = CDbl(db1.Item(2, IRet).Value)
            Else
                Continue For
            End If
            ' en1 is 1 when the old currency is Monex1 and 0 otherwise, and it picks the rate
            ' DevMonedaSTR returns for the upward step.
            Dim en1 As Integer = 0
            If lblmoneda.Tag = Monex1.ToString() Then
                en1 = 1
            Else
                en1 = 0
            End If
            ' From Mone, a price changes only when the target is Monex1. Otherwise the price is
            ' first raised with the old currency's rate and then divided by Monex1's rate if that
            ' is the target. For example, with a rate of 20 and the multiplication the comment
            ' describes, 5 in Monex1 becomes 100 when the target is Mone.
            If lblmoneda.Tag = Mone.ToString() Then
                'Si la moneda original Es la moneda base, entonce hay que dividir entre el cambio
                If lblmoneda.Text = Monex1.ToString() Then
                    PRet = PriceInDifMoneyDownS(PRet, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
            Else
                'Multiply price by the change value
                PRet = PriceInDifMoneyUPS(PRet, DevMonedaValorcambioInternaDBL(DevMonedaSTR(en1)))
                'Si la moneda Destino Es la moneda base entonces se divide el precio entre el cambio
                If lblmoneda.Text = Monex1.ToString() Then
                    PRet = PriceInDifMoneyDownS(PRet, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
            End If


            ' The result is written back as formatted text with decTot decimals, and the next
            ' currency change reads that rounded value.
            db1.Item(2, IRet).Value = My_Formati(PRet, decTot, 1)
        Next
    End Sub
    Private Sub ListadoEnBlancoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoEnBlancoToolStripMenuItem.Click
        AgregarClienteToolStripMenuItem.PerformClick()
    End Sub
    Private Sub ListadoDeTodosLosProductosConExistenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.Click
        TraerTodos()
    End Sub
    ''' <summary>
    ''' A failed connection returns without touching the grid. The grid is cleared only after Fill
    ''' succeeds, so a failed query keeps the current rows; sumar1 runs only on success, and the
    ''' connection is closed on both paths.
    ''' </summary>
    Private Sub TraerTodos()
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Sub
        Dim prec As Double
        Dim moneX As Integer
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Only products with pden other than 1 and pexiste above zero are listed, sorted by
        ' description.
        MyCommand.CommandText = "select pcode, preferencia, pdescribe, pventa1, piva, pmoneydif FROM productos WHERE pden <> 1 and pexiste >0 order by pdescribe asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            db1.Rows.Clear()
            For V As Integer = 0 To MyData.Rows.Count - 1
                moneX = Val(MyData.Rows(V).Item("pmoneydif").ToString)
                ' Each price is raised with the rate of the product's own currency (pmoneydif),
                ' then lowered into the displayed currency when that is not Mone.
                prec = Reemplazardecimales(MyData.Rows(V).Item("pventa1").ToString)
                prec = PriceInDifMoneyUPS(prec, DevMonedaValorcambioInternaDBL(DevMonedaSTR(moneX)))
                If lblmoneda.Text <> Mone.ToString Then
                    prec = PriceInDifMoneyDownS(prec, DevMonedaValorcambioInternaDBL(lblmoneda.Text))
                End If
                ' The values follow PreparaGrid's column order: pdescribe goes to column 1 and
                ' preferencia to column 4. The quantity starts at 1 and the date is taken from
                ' date1.
                db1.Rows.Add(MyData.Rows(V).Item("pcode").ToString, MyData.Rows(V).Item("pdescribe").ToString, My_Formati(prec, decTot, 1), 1, MyData.Rows(V).Item("preferencia").ToString, date1.Value, DevTaxNameSTR(Val(MyData.Rows(V).Item("piva").ToString)))
            Next V
            CN_Close(CoN)
            sumar1()
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub

    Public Function GetLaFechaAqui(ByVal ndeta As String) As String
        Dim rest As Date
        ' When the argument is not a date, the date in Main.LblFecaja is used instead.
        If IsDate(ndeta) Then rest = CDate(ndeta) Else rest = CDate(Main.LblFecaja.Text)
        Dim bb As String = ""
        ' "mes/Año" gives month/year, "año" gives the year alone, and any other choice gives
        ' day/month/year. Day 5 of month 3 therefore starts "05/03/" in the default format.
        If cmbdateformar.Text = "mes/Año" Then
            bb = Format(rest.Month, "00") & "/" & rest.Year
        ElseIf cmbdateformar.Text = "año" Then
            bb = CStr(rest.Year)
        Else
            bb = Format(rest.Day, "00") & "/" & Format(rest.Month, "00") & "/" & rest.Year
        End If
        GetLaFechaAqui = "Fecha: " & bb
    End Function

    Private Sub cmbImagenfondo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbImagenfondo.SelectedIndexChanged
        ' The Focused check means that setting Text from code, as escogerImagenfondo does, runs
        ' neither branch that opens the picker. Values other than "Ninguna" and "Seleccionar"
        ' leave the path as it is.
        If cmbImagenfondo.Focused = False Then Exit Sub
        If cmbImagenfondo.Text = "Ninguna" Then
            lblimagenruta.Text = ""
        ElseIf cmbImagenfondo.Text = "Seleccionar" Then
            escogerImagenfondo()
        End If
    End Sub
    Private Sub escogerImagenfondo()
        Dim openagendtr As New OpenFileDialog
        openagendtr.Title = "Seleccionar Imagen de fondo "
        openagendtr.Filter = "Imagenes (*.Jpg, Png, Gif, Bmp) |*.jpg; *.png; *.Gif; *.bmp"
        Try
            ' Cancelling leaves the path unchanged and the combo showing "Seleccionar". After OK,
            ' the path is kept only if the file exists; otherwise, or on an error, both the combo
            ' and the path fall back to "Ninguna" and an empty path.
            If openagendtr.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.lblimagenruta.Text = openagendtr.FileName
                If My.Computer.FileSystem.FileExists(lblimagenruta.Text) = True Then
                    cmbImagenfondo.Text = "Imagen actual"
                Else
                    cmbImagenfondo.Text = "Ninguna"
                    lblimagenruta.Text = ""
                End If
            End If
        Catch ex As Exception
            cmbImagenfondo.Text = "Ninguna"
            lblimagenruta.Text = ""
        End Try
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Me.lblquees.Text = "Productos"
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Me.lblquees.Text = "Servicios"
    End Sub

    Private Sub tleditone_Click(sender As Object, e As EventArgs) Handles tleditone.Click
        EditarItem()
    End Sub

End Class
