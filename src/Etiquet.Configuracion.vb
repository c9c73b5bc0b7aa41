' Loads and saves the label printing settings for this form, keeps the product grid's layout
' between sessions, and mirrors option changes into the preview labels. AplicaRConf reads one
' settings file per template into the controls, and DefaulT_config fills in defaults when that
' file is missing or unreadable. Local_inicia and Local_Cierra read and write the same layout
' file, so the line order they use must stay in step. lblplantilla holds the active template name
' that preview needs, and lblmoneda.Tag holds the currency the grid prices are currently in, which
' AlgodeChange converts from. Toolbar buttons call PerformClick on menu items rather than
' repeating the menu logic.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Data.OleDb
Imports System.Math
Imports System.String
Imports System.IO

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Web

Imports System.Drawing.Drawing2D
Imports System.Web.Script.Serialization


Imports System.Runtime.InteropServices



Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the template's settings file exists and every value could be
    ''' assigned; otherwise it falls back to defaults and returns False. In both cases Adjustetiquet
    ''' runs last, after all controls hold their final values.
    ''' </summary>
    Private Function AplicaRConf(ByVal TUnombre As String) As Boolean
        Dim filerConfig As String
        Dim fc As Short
        ' The array has 36 slots (0 to 35). A file with more lines throws on the extra index, so
        ' the Catch branch applies defaults. Slot 0 is read but never assigned to a control.
        Dim items(35) As String 'Carga las 23 opciones iniciales + las tres de configuracion de los textos + 1 para las rutinas de referencias y los datos de la imagen de fondo + las dos opciones de datos de la empresa + fecha
        ' The settings file is looked up per company folder and per template name, so each label
        ' size keeps its own settings.
        filerConfig = RutaLocal.ToString + EmpFolder + "Servicios\CDB" + TUnombre + ".dll"
        If My.Computer.FileSystem.FileExists(filerConfig) = False Then
            lblplantilla.Text = ""
            txtprex.Text = "PMVP" 'solo para efectos estilos
            txtnameotrmone.Text = Monex1.ToString
            ' With no file, the defaults are chosen from whatever style cmbpre already shows.
            DefaulT_config("")
            Adjustetiquet()
            AplicaRConf = False
            Exit Function
        End If
        Try 'recuperamos el listado de productos almacenados para la etiqueta
            FileOpen(1, filerConfig, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            fc = 0
            Do While Not EOF(1)
                ' Mid(..., 2) drops the first character of every stored line, so a line "X12"
                ' yields "12". The writer must therefore prefix one character to each value.
                items(fc) = Mid(LineInput(1), 2)
                fc = fc + 1
            Loop
            FileClose(1)

            'Establece los datos de configuracion: items(n) = valor --> control.valor = items(n)
            '------------------------------
            ComboBox1.Text = items(1) 'PREVIA DEL CODIGO DE BARRA.
            cmbpre.Text = items(2) 'PLANTILLA DEL CODIGO DE BARRA.
            ' Lines absent from a short file stay Nothing, and Val gives 0 for them, so those
            ' options end up unchecked rather than causing an error.
            chkbarra.CheckState = Val(items(3))
            chkfecha.CheckState = Val(items(4))
            chkdatos.CheckState = Val(items(5))
            chkl1.CheckState = Val(items(6)) 'det 1
            chkl2.CheckState = Val(items(7)) 'det 2
            chkl3.CheckState = Val(items(8)) 'det 3
            txtli1.Text = items(9)
            txtli2.Text = items(10)
            txtli3.Text = items(11)
            txtprex.Text = items(12) 'texto de la linea 3 configurable.
            ' A prefix equal to the third line's own text would show that text twice, so the
            ' prefix is replaced with "P.M.V.P".
            If txtprex.Text = txtli3.Text Then txtprex.Text = "P.M.V.P"

            ' Width and height are kept only when numeric, so a bad value leaves the control's
            ' current size in place.
            If IsNumeric(items(13)) = True Then 'rescata el ancho establecido
                txtw.Text = items(13)
            End If
            If IsNumeric(items(14)) = True Then
                txth.Text = items(14) 'rescata el alto establecido
            End If
            ' Each line margin falls back to 6 when its stored value is missing or non-numeric.
            If IsNumeric(items(15)) = True Then 'linea 1 - margen
                NuLinea1.Value = items(15)
            Else
                NuLinea1.Value = 6
            End If
            If IsNumeric(items(16)) = True Then 'margen para la segunda linea configurable
                nu2.Value = items(16)
            Else
                nu2.Value = 6
            End If
            If IsNumeric(items(17)) = True Then 'margen para la tercera linea configurable
                nu3.Value = items(17)
            Else
                nu3.Value = 6
            End If
            'recupero los datos de configuracion nueva a los controles
            If Val(items(18)) > 1 Then items(18) = 1 'corte
            chkcut.CheckState = Val(items(18))

            If Val(items(19)) > 1 Then items(19) = 1 'iva y precio final
            chkiva.CheckState = Val(items(19))


            ' Unlike the two flags above, this flag and the title flag are reset to 0 for any
            ' value outside 0 to 1.
            If Val(items(20)) > 1 Or Val(items(20)) < 0 Then items(20) = 0 'otras monedas
            chkotrasmonedas.CheckState = Val(items(20)) 'otras monedas
            ' An empty or missing date format, or a stored "0", becomes "dia/mes/año". A missing
            ' line compares equal to "" in VB, so it is covered as well.
            If items(21) = "" Or items(21) = "0" Then
                items(21) = "dia/mes/año"
            End If
            chkotrasmonedas.CheckState = Val(items(20))
            cmbdateformar.Text = items(21)
            txtnameotrmone.Text = items(22)
            ' "0" or "1" here are flag-like values rather than a currency name, so the base
            ' currency Monex1 is shown instead.
            If txtnameotrmone.Text = "0" Or txtnameotrmone.Text = "1" Then txtnameotrmone.Text = Monex1.ToString
            ' The template name is set only after a full read; preview refuses to run while it is
            ' empty.
            lblplantilla.Text = TUnombre 'traigo el tamaño

            'recupero los datos de configuracion nueva a los controles

            If Val(items(23)) > 1 Or Val(items(23)) < 0 Then items(23) = 0 'activa titulo para la cabecera de la etiqueta
            chktitulo.CheckState = Val(items(23))
            txtmensoferta.Text = items(24)
            ' Offer counts below 2 become 10. For example, a stored "1" or a missing line shows
            ' 10, while "5" stays 5.
            If Val(items(25)) < 2 Then items(25) = 10 'valida que el oferta_max_check sea minimo 2
            nuoferta.Value = Val(items(25)) 'ofertas hasta
            '------------------------------
            'imagen de fondo de la etiqueta
            lblimagenruta.Text = items(26)
            ' An empty path leaves cmbImagenfondo as it was. A path whose file no longer exists is
            ' cleared and the combo shows "Ninguna".
            If lblimagenruta.Text <> "" Then
                If My.Computer.FileSystem.FileExists(lblimagenruta.Text) = True Then
                    cmbImagenfondo.Text = "Imagen actual"
                Else
                    lblimagenruta.Text = ""
                    cmbImagenfondo.Text = "Ninguna"
                End If
            End If
            '------------------------------
            NuDatosEmpresa.Value = Val(items(27))
            NuFecha.Value = Val(items(28))
            '------------------------------datos adicionales

            Adjustetiquet()
            AplicaRConf = True
        Catch ex As Exception
            ' The file is closed here too, because an exception inside the read loop would
            ' otherwise leave file number 1 open for the next FileOpen.
            FileClose(1)
            lblplantilla.Text = ""
            txtprex.Text = "PMVP" 'solo para efectos estilos
            txtnameotrmone.Text = Monex1.ToString
            ' DefaulT_config picks its branch from cmbpre.Text, which already holds items(2) if
            ' the read got that far.
            DefaulT_config(items(2))
            Adjustetiquet()
            AplicaRConf = False
        End Try
    End Function
    '^^^^^^^^^^^
    Private Sub DefaulT_config(ByVal TUnombre As String)
        If cmbpre.Text = "Estilo 1" Then 'para los efectos de los estilos de previa y plantilla
            chkbarra.CheckState = CheckState.Checked
            chkfecha.CheckState = CheckState.Checked
            chkdatos.CheckState = CheckState.Checked
            chkl1.CheckState = CheckState.Checked
            chkl2.CheckState = CheckState.Checked
            chkl3.CheckState = CheckState.Checked
            txtli1.Text = "Codigo"
            txtli2.Text = "Descripción"
            txtli3.Text = "Precio"
            NuLinea1.Value = 6
            nu2.Value = 6
            nu3.Value = 6
            NuDatosEmpresa.Value = 4
            NuFecha.Value = 4

        Else
            If cmbpre.Text = "Estilo 2" Then 'para los efectos de los estilos de previa y plantilla
                chkbarra.CheckState = CheckState.Checked
                chkfecha.CheckState = CheckState.Checked
                chkdatos.CheckState = CheckState.Checked
                chkl1.CheckState = CheckState.Checked
                chkl2.CheckState = CheckState.Checked
                chkl3.CheckState = CheckState.Checked
                txtli1.Text = "Codigo"
                txtli2.Text = "Descripción"
                txtli3.Text = "Referencia"
                NuLinea1.Value = 6
                nu2.Value = 6
                nu3.Value = 6
                NuDatosEmpresa.Value = 4
                NuFecha.Value = 4
            Else 'para los efectos de los estilos de previa y plantilla
                chkbarra.CheckState = CheckState.Checked
                chkfecha.CheckState = CheckState.Checked
                chkdatos.CheckState = CheckState.Checked
                chkl1.CheckState = CheckState.Checked
                chkl2.CheckState = CheckState.Checked
                chkl3.CheckState = CheckState.Checked
                txtli1.Text = "Codigo"
                txtli2.Text = "Descripción"
                txtli3.Text = "Referencia"
                NuLinea1.Value = 6
                nu2.Value = 6
                nu3.Value = 6
                chktitulo.CheckState = CheckState.Unchecked
                txtmensoferta.Text = ""
                nuoferta.Value = 6
                lblimagenruta.Text = ""
                NuDatosEmpresa.Value = 4
                NuFecha.Value = 4
            End If
        End If
    End Sub
    '^^^^^^^^^^^
    Public Sub Local_inicia()
        Dim ficheroTAPE As String
        Dim fc As Integer
        ' Local_Cierra writes the name plus one width per column (13 lines for 12 columns), which
        ' fits these 14 slots. A longer file throws and falls back to the fixed widths below.
        Dim items(13) As String '14 items por el moment
        PreparaGrid()
        ficheroTAPE = RutaLocal.ToString + "B8Tet8LI.DAT"

        ' Without the layout file the grid keeps its new columns at their default widths, and the
        ' template name is left untouched.
        If My.Computer.FileSystem.FileExists(ficheroTAPE) = False Then Exit Sub
        Try
            FileOpen(1, ficheroTAPE, OpenMode.Input)
            fc = 0
            Do While Not EOF(1)
                items(fc) = LineInput(1)
                fc = fc + 1
            Loop
            FileClose(1)
            lblplantilla.Text = items(0)
            ' The template combo mirrors the restored name, so saving settings later uses the same
            ' template.
            cmbcombo.Text = lblplantilla.Text
            Db1.Columns(0).Width = Val(items(1))
            Db1.Columns(1).Width = Val(items(2))
            Db1.Columns(2).Width = Val(items(3))
            Db1.Columns(3).Width = Val(items(4))
            Db1.Columns(4).Width = Val(items(5))
            Db1.Columns(5).Width = Val(items(6))
            Db1.Columns(6).Width = Val(items(7))

        Catch ex As Exception
            FileClose(1)
            lblplantilla.Text = ""
            Db1.Columns(0).Width = 100
            Db1.Columns(1).Width = 100
            Db1.Columns(2).Width = 200
            Db1.Columns(3).Width = 100
            Db1.Columns(4).Width = 50
            Db1.Columns(5).Width = 50
            Db1.Columns(6).Width = 70
        End Try
    End Sub

    ''' <summary>
    ''' Recreates the 12 price-list columns, named "0" to "11" and addressed by index elsewhere.
    ''' Column 2 holds the price and column 0 the code used for inventory lookups.
    ''' </summary>
    Private Sub PreparaGrid()
        'declaro el diseño de las tablas de contenido - LINEAS
        'Configuro la tabla 1 de contenido de productos para la etiqueta (Db)
        'tabla de datos
        Db1.Columns.Clear() 'limpio la tabla1
        Db1.Columns.Add(0, "Código")
        Db1.Columns.Add(1, "Descripción")
        ' The price header includes the current currency; AlgodeChange rewrites it when the
        ' currency changes.
        Db1.Columns.Add(2, "Precio " + lblmoneda.Text)
        Db1.Columns.Add(3, "Cantidad")
        Db1.Columns.Add(4, "Referencia")
        Db1.Columns.Add(5, "Fecha")
        Db1.Columns.Add(6, IVApais.ToString)
        Db1.Columns.Add(7, "P2")
        Db1.Columns.Add(8, "P3")
        Db1.Columns.Add(9, "P4")
        Db1.Columns.Add(10, "P5")
        Db1.Columns.Add(11, "Opt Price")

        'Formateo la salida de valores de las tablas del grid - cat pesos y cant
        Db1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'ojo oculto los precios adicionales.
        Db1.Columns(7).Visible = False
        Db1.Columns(8).Visible = False
        Db1.Columns(9).Visible = False
        Db1.Columns(10).Visible = False
        Db1.Columns(11).Visible = False

    End Sub

    '^^^^^^^^^^^
    Private Sub Local_Cierra()
        Dim fila As Integer
        Try
            ' The tlmonea button's handler runs before the layout is saved.
            tlmonea.PerformClick()
            FileOpen(1, RutaLocal.ToString + "B8Tet8LI.DAT", OpenMode.Output)
            ' Line order must match Local_inicia: the template name first, then one width per
            ' column in index order.
            PrintLine(1, lblplantilla.Text)

            ' Widths of every column are written, hidden ones included, although Local_inicia
            ' reads back only the first seven.
            For fila = 0 To Db1.Columns.Count - 1
                PrintLine(1, Db1.Columns(fila).Width)
            Next fila
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try
    End Sub
    '------------------------
    Private Sub Txtli1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtli1.SelectedIndexChanged
        ' Each line text change is copied to its preview label, so the preview follows the combo
        ' without a redraw.
        Label15.Text = txtli1.Text
    End Sub

    Private Sub Txtli2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtli2.SelectedIndexChanged
        Label17.Text = txtli2.Text
    End Sub

    Private Sub Txtli3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtli3.SelectedIndexChanged
        Label20.Text = txtli3.Text
    End Sub

    Private Sub chkl1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkl1.CheckedChanged
        ' Unchecking a line blanks its preview label, and checking it again restores the current
        ' combo text.
        If chkl1.CheckState = CheckState.Unchecked Then
            Label15.Text = ""
        Else
            Label15.Text = txtli1.Text
        End If
    End Sub

    Private Sub chkl2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkl2.CheckedChanged
        If chkl2.CheckState = CheckState.Unchecked Then
            Label17.Text = ""
        Else
            Label17.Text = txtli2.Text
        End If
    End Sub

    Private Sub chkl3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkl3.CheckedChanged
        If chkl3.CheckState = CheckState.Unchecked Then
            Label20.Text = ""
        Else
            Label20.Text = txtli3.Text
        End If
    End Sub

    Private Sub chkdatos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkdatos.CheckedChanged
        If chkdatos.CheckState = CheckState.Unchecked Then
            Label24.Text = "No"
        Else
            Label24.Text = "Si"
        End If
    End Sub

    Private Sub chkfecha_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkfecha.CheckedChanged
        If chkfecha.CheckState = CheckState.Unchecked Then
            Label22.Text = "No"
        Else
            Label22.Text = "Si"
        End If
    End Sub

    Private Sub chkbarra_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkbarra.CheckedChanged
        ' The barcode preview shows the chosen barcode type when enabled, and "No" otherwise.
        If chkbarra.CheckState = CheckState.Unchecked Then
            Label13.Text = "No"
        Else
            Label13.Text = ComboBox1.Text
        End If
    End Sub

    Private Sub VistaPreviaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VistaPreviaToolStripMenuItem.Click
        ' Preview is skipped silently for an empty list and refused with a message when no
        ' template is loaded, because Imp_E needs the template name.
        If Db1.Rows.Count = 0 Then Exit Sub
        If lblplantilla.Text = "" Then
            MsgBox("¡No existe ninguna plantilla de configuración Seleccionada!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Configurar Etiqueta")
            Exit Sub
        Else
            ' The False argument is passed to the same routine the print path uses; this handler
            ' only asks it for a preview.
            Imp_E(lblplantilla.Text, False)
        End If
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        ' Dispose follows Close, so the form instance cannot be shown again afterwards.
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub eliminar_archivitos(dataChet As String)
        Try
            ' The folder is created first, so GetFiles does not fail when it is missing.
            If My.Computer.FileSystem.DirectoryExists(dataChet) = False Then My.Computer.FileSystem.CreateDirectory(dataChet)
            For Each fileFind As String In My.Computer.FileSystem.GetFiles(dataChet,
                    FileIO.SearchOption.SearchTopLevelOnly, "*.prc")
                ' Only top-level *.prc files are deleted. An error ends the loop and is reported,
                ' leaving the remaining files in place.
                My.Computer.FileSystem.DeleteFile(fileFind)
            Next
        Catch ex As Exception
            MsgBox("¡No se pudo eliminar el archivo de etiquetas!" & vbCrLf & ex.Message, 48, "Eliminar etiquetas")
        End Try
    End Sub

    Private Sub EliminarHistorialDeEtiquetasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EliminarHistorialDeEtiquetasToolStripMenuItem.Click
        ' After deleting, the file list is rebuilt from the same folder so it no longer shows the
        ' removed files.
        eliminar_archivitos(RutaMain.ToString + EmpFolder + "Servicios\cde\")
        MostrarFiles(RutaMain.ToString + EmpFolder + "Servicios\cde\")
    End Sub

    Private Sub Txtw_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtw.KeyPress
        ' A typed point becomes a comma. Only digits, comma, backspace and Enter get through;
        ' Chr(0) swallows every other key.
        If e.KeyChar = "." Then e.KeyChar = ","
        Select Case e.KeyChar
            Case ",", vbBack, ".", Chr(13), "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
    End Sub

    Private Sub TxtH_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txth.KeyPress
        If e.KeyChar = "." Then e.KeyChar = ","
        Select Case e.KeyChar
            Case ",", vbBack, ".", Chr(13), "0" To "9"
            Case Else
                e.KeyChar = Chr(0)
        End Select
    End Sub
    Private Sub Txth_LostFocus(sender As System.Object, e As System.EventArgs) Handles txth.LostFocus
        ' Non-numeric text becomes 0 and anything above 10 becomes 10. For example, "12,5" ends as
        ' 10 formatted to two decimals. Adjustetiquet then redraws with the new size.
        If IsNumeric(txth.Text) = False Then
            txth.Text = 0
        End If
        If CDbl(txth.Text) > 10 Then
            txth.Text = 10
        End If
        txth.Text = My_Formati(CDbl(txth.Text), 2, 0)
        Adjustetiquet()
    End Sub


    Private Sub TxtW_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtw.LostFocus
        If IsNumeric(txtw.Text) = False Then
            txtw.Text = 0
        End If
        If CDbl(txtw.Text) > 10 Then
            txtw.Text = 10
        End If
        txtw.Text = My_Formati(CDbl(txtw.Text), 2, 0)
        Adjustetiquet()
    End Sub

    Private Sub deletefila(linea1 As String)
        ' A name whose file does not exist is ignored with no message.
        If My.Computer.FileSystem.FileExists(RutaMain.ToString + EmpFolder + "Servicios/cde/" + linea1) Then
            Try
                ' After a delete the grid and labels are emptied and the first list entry, if any,
                ' is selected again.
                My.Computer.FileSystem.DeleteFile(RutaMain.ToString + EmpFolder + "Servicios/cde/" + linea1)
                lblreserva.Text = ""
                lbldress.Text = ""
                Db1.Rows.Clear()
                MostrarFiles(RutaMain.ToString + EmpFolder + "Servicios\cde\")
                If list1.Items.Count > 0 Then
                    list1.SetSelected(0, True)
                End If
            Catch ex As Exception
                MsgBox("¡No se pudo eliminar el archivo de etiquetas!" & vbCrLf & ex.Message, 48, "Eliminar etiquetas")
            End Try
        End If
    End Sub

    Private Sub cmbiva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbiva.KeyPress
        ' Every typed character is discarded; Enter is the only key that has an effect, moving
        ' focus to the quantity box.
        Select Case e.KeyChar
            Case Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select
        'pasa el foco
        If e.KeyChar = Chr(13) Then
            txtcant.Focus()
        End If
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Toolbar buttons forward to their menu items, so both entry points run the same handler.
        AbrirPedidoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        VistaPreviaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ImprimirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        GuardarPedidoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub etiquet_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Focus()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Asks for confirmation, then replaces the price of each row whose code is found in
        ' inventory and whose current price is a positive number, with the value left in txtprecio
        ' by the lookup.
        Dim elmsg As Short, totlines As Integer, Conta As Integer
        If Db1.Rows.Count = 0 Then
            Exit Sub
        End If
        elmsg = MsgBox("¿Desea actualizar los precios del listado de etiquetas contra el inventario?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Validar precios")
        If elmsg = vbNo Then Exit Sub
        Conta = 0
        For totlines = 0 To Db1.Rows.Count - 1
            ' Rows with an empty or missing code are skipped, and they still count in the total
            ' reported below.
            If Db1.Item(0, totlines).Value <> "" Then
                'busca el producto en la db
                If BuscaEnProductos(Db1.Item(0, totlines).Value) Then
                    ' Found products with a zero or non-numeric price are neither updated nor
                    ' highlighted.
                    If IsNumeric(Db1.Item(2, totlines).Value) AndAlso CDbl(Db1.Item(2, totlines).Value) > 0 Then
                        Db1.Item(2, totlines).Value = txtprecio.Text
                        Conta = Conta + 1
                    End If
                Else
                    ' Codes missing from inventory are shaded light pink, which the second message
                    ' refers to.
                    ColorearUnaLinea(Db1, totlines, Color.LightPink)
                End If
            End If
        Next totlines
        lclear()
        ' Conta is shown against all rows. For example, 7 updates out of 10 rows gives "7 de 10",
        ' and the highlighting warning then follows.
        Call MsgBox("¡Se actualizaron (" & Conta & " de " & Db1.Rows.Count & ") Precios del listado!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Actualización de precios")
        If Conta < Db1.Rows.Count Then Call MsgBox("Los precios que no se actualizaron quedaron resaltados en color", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Añgunos precios no se pudieron actualizar")
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles cmdsalvar.Click
        If cmbcombo.Text = "" Then
            MsgBox("¡No ha seleccionado ninguna plantilla (Tamaño de Etiquetas)!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Datos incompletos")
        Else
            ' The sizes are numeric here, because the LostFocus handlers replace non-numeric text
            ' with 0.
            If txtw.Text = 0 Or txth.Text = 0 Then
                MsgBox("¡No existe un tamaño de etiqueta valido para almacenar!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Tamaño de etiqueta incorrecto")
            Else
                If GuardaNiConf(cmbcombo.Text) Then
                    MsgBox("¡Configuración Almacenada Satisfactoriamente!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Almacenar configuración")
                    ' Settings are reloaded after a save, so the controls show the same normalized
                    ' values a later load would give.
                    AplicaRConf(cmbcombo.Text)
                End If
            End If
        End If
    End Sub
    '
    Private Sub DeterminaElCambio()
        ' AlgodeChange uses lblmoneda.Tag as the currency prices are currently in. Tag is updated
        ' only after the conversion; setting it first would make AlgodeChange return without
        ' converting.
        AlgodeChange()
        lblmoneda.Tag = lblmoneda.Text
        Label2.Text = "Precio " + lblmoneda.Text
    End Sub
    ''' <summary>
    ''' Converts every numeric price in column 2 from the currency in lblmoneda.Tag to the one in
    ''' lblmoneda.Text. The header is renamed even when no conversion is needed.
    ''' </summary>
    Private Sub AlgodeChange()
        Dim conFil As Integer
        Dim valira As Double, valirx As Integer
        Db1.Columns(2).HeaderText = "Precio " + lblmoneda.Text
        ' Same old and new currency means the prices are already right, so the loop is skipped.
        If lblmoneda.Tag = lblmoneda.Text Then
            Exit Sub
        End If
        For conFil = 0 To Db1.RowCount - 1
            If IsNumeric(Db1.Item(2, conFil).Value) Then
                valira = CDbl(Db1.Item(2, conFil).Value)
            Else
                ' Non-numeric price cells are left as they are.
                Continue For
            End If
            'valirx es la que deja
            valirx = 0
            ' valirx picks which currency's rate DevMonedaSTR returns for the upward step: 1 when
            ' the old currency is Monex1, 0 otherwise.
            If lblmoneda.Tag = Monex1.ToString Then
                valirx = 1 'si el lblmoneda.tag hoy es igual a 1 (monedabase) y el valor de Db1.Item(2,conFil).value era igual a la monebase?
            Else
                valirx = 0
            End If
            ' From Mone, a single downward step is applied, and only when the target is Monex1.
            ' From any other currency, the upward step always applies and the downward step is
            ' added only for Monex1.
            If lblmoneda.Tag = Mone.ToString Then
                If lblmoneda.Text = Monex1.ToString Then
                    valira = PriceInDifMoneyDownS(valira, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
            Else
                valira = PriceInDifMoneyUPS(valira, DevMonedaValorcambioInternaDBL(DevMonedaSTR(valirx)))
                If lblmoneda.Text = Monex1.ToString Then
                    valira = PriceInDifMoneyDownS(valira, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
            End If
            ' Results are formatted with decTot decimals, so repeated switches may accumulate
            ' rounding.
            Db1.Item(2, conFil).Value = My_Formati(valira, decTot, 1)
        Next conFil
    End Sub

    Private Sub ListadoEnBlancoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoEnBlancoToolStripMenuItem.Click
        ' A blank list reuses the AgregarClienteToolStripMenuItem handler.
        AgregarClienteToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ListadoDeTodosLosProductosConExistenciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.Click
        ' The full list of products with stock is loaded by TraerTodos.
        TraerTodos()
    End Sub
End Class
