' Adds export, e-mail, tooltip, input-filtering and line-editing behaviour to a purchase order
' form built on the grid db1. Exportarlo picks a file filter, then hands the chosen path to the
' HTML, spreadsheet or PDF writer according to its extension. Sending by mail reuses the HTML
' writer on a temp file, reads it back into a string and uses that as the message body. Several
' handlers act only while their control has focus, so text set from code does not trigger
' recalculation. Editing a line copies the grid row into the entry controls and removes it from
' the grid.
Imports System.Text
Partial Public Class OrdenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ilo picks the dialog filter: 0 spreadsheet, 1 PDF, any other value HTML. It needs a
    ''' non-empty grid and a saved order, since Val of a blank or non-numeric order label gives 0.
    ''' </summary>
    Public Sub Exportarlo(ByVal ilo As Integer)
        If db1.Rows.Count = 0 Then Exit Sub
        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Entrega antes de ejecutar esta Operación!", MsgBoxStyle.Exclamation, "Orden no almacenada")
            Exit Sub
        End If

        'Crear los controles
        Dim savv As New SaveFileDialog
        savv.Title = "Exportar Orden"
        If ilo = 0 Then
            savv.Filter = "Archivo de Excell(*.xls) |*.xls"
        ElseIf ilo = 1 Then
            savv.Filter = "Archivo PDF(*.pdf) |*.pdf"
        Else
            savv.Filter = "Página WEB (*.htm) |*.htm"
        End If

        Try
            Dim suc As Boolean = False
            If savv.ShowDialog = DialogResult.OK Then
                ' The writer is chosen from the last three characters of the chosen name, not from
                ' ilo, so any name not ending in htm or xls goes to the PDF writer.
                If Strings.Right(savv.FileName, 3) = "htm" Then
                    If MyPagina_webPr(savv.FileName) Then suc = True
                ElseIf Strings.Right(savv.FileName, 3) = "xls" Then
                    ' The footer joins the totals with tabs, the same separator passed as the next
                    ' argument, with empty fields between the article count and the sale total.
                    If ExportarReporteS(db1, "Orden de Compra " & lblordennro.Text, savv.FileName, lbltotalarticulos.Text & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & lbltotalventa.Text & vbTab & LBLSUBtotal.Text & vbTab & lblimpuestos.Text, vbTab, False) Then suc = True
                Else
                    If MyPagina_PDF(savv.FileName) Then suc = True
                End If
            End If
            ' suc stays False when the dialog is cancelled or a writer returns False, so no
            ' success message appears then.
            If suc Then MsgBox("Archivo Exportado Satisfactoriamente", MsgBoxStyle.Information, "Proceso Satisfactorio")

        Catch ex As Exception
            MsgBox("No se pudo exportar el archivo: " & ex.Message, MsgBoxStyle.Critical, "Error al exportar")
        End Try
    End Sub

    Private Sub ExportarAExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarAExcelToolStripMenuItem.Click
        Exportarlo(0)
    End Sub

    Private Sub ExportarComoPaginaWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarComoPaginaWebToolStripMenuItem.Click
        Exportarlo(2)
    End Sub

    Private Sub ExportarAPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarAPDFToolStripMenuItem.Click
        Exportarlo(1)
    End Sub

    Private Sub Txtcant_MouseHover(sender As Object, e As EventArgs) Handles txtcant.MouseHover
        tpl1.SetToolTip(txtcant, "Indique la cantidad y presione Enter para agregar")

        tpl1.ToolTipTitle = "Cantidad de Items"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub Txtsearch_MouseHover(sender As Object, e As EventArgs) Handles txtsearch.MouseHover
        tpl1.SetToolTip(txtsearch, "Escriba el Código y presione Enter para Buscar")

        tpl1.ToolTipTitle = "Busqueda de productos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub Txtivaret_LostFocus(sender As Object, e As EventArgs) Handles txtivaret.LostFocus
        ' Resetting to 0 keeps later totals from reading non-numeric text.
        If Not IsNumeric(txtivaret.Text) Then txtivaret.Text = 0
    End Sub

    Private Sub Txtivaret_TextChanged(sender As Object, e As EventArgs) Handles txtivaret.TextChanged
        ' Only typing by the user recalculates; text assigned while the box lacks focus, such as
        ' the reset above, does not.
        If Not txtivaret.Focused Then Exit Sub
        SumaOrden()
    End Sub

    Private Sub Txtislr_LostFocus(sender As Object, e As EventArgs) Handles txtislr.LostFocus
        If Not IsNumeric(txtislr.Text) Then txtislr.Text = 0
    End Sub

    Private Sub Txtislr_TextChanged(sender As Object, e As EventArgs) Handles txtislr.TextChanged
        If Not txtislr.Focused Then Exit Sub
        SumaOrden()
    End Sub


    ''' <summary>
    ''' Same checks as export, plus a non-empty address; the success message shows at most 50
    ''' characters of the provider name.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        If db1.RowCount = 0 Then Exit Sub
        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Compra antes de ejecutar esta Operación!", MsgBoxStyle.Exclamation, "Orden de Compra No almacenada")
            Exit Sub
        End If
        If txtmail.Text = "" Then
            MsgBox("¡No hay ningún correo definido para enviar!", MsgBoxStyle.Exclamation, "No hay correo definido")
            Exit Sub
        End If
        If PrepararCorreoaEnviarAqui() Then
            MsgBox("¡Correo enviado Satisfactoriamente a " & Strings.Left(txtprov.Text, 50) & "!", MsgBoxStyle.Information, "Correo Enviado")
        Else
            MsgBox("No se pudo preparar el archivo", MsgBoxStyle.Exclamation, "Error al preparar")
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the file is missing or reading fails, so callers treat "" as failure; each
    ''' line is re-terminated by AppendLine.
    ''' </summary>
    Private Function DocHtmlaString(ByVal enfile As String) As String
        If Not My.Computer.FileSystem.FileExists(enfile) Then Return ""
        Try
            Dim resu As New StringBuilder
            FileOpen(1, enfile, OpenMode.Input)
            Do Until EOF(1)
                resu.AppendLine(LineInput(1))
            Loop
            FileClose(1)
            Return resu.ToString
        Catch ex As Exception
            ' Closing here releases file number 1 when reading throws.
            FileClose(1)
            Return ""
        End Try
    End Function

    Private Function PrepararCorreoaEnviarAqui() As Boolean
        ' The temp name comes from the order number, e.g. order 15 gives oc15.htm in the temp
        ' folder.
        Dim Myfiletemp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\oc" & lblordennro.Text & ".htm"
        Dim doch As String = ""
        If MyPagina_webPr(Myfiletemp) Then
            doch = DocHtmlaString(Myfiletemp)
        End If
        ' An empty body covers both a failed HTML write and a failed read.
        If doch = "" Then Return False

        Dim mc As New Correo
        If mc.Enviar_correo(txtmail.Text, "Orden de Compra Nro. " & lblordennro.Text & " a " & txtprov.Text.ToUpper, doch, "", "") Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Txtordensita_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtordensita.KeyPress
        Dim aint As Integer = AscW(e.KeyChar)
        ' Digits (48 to 57), backspace (8) and Enter (13) pass; others become ChrW(0) and are
        ' dropped. For 'a' (97) the inner test is True, so Not gives False and the key is cleared;
        ' for '5' (53) it is False, so the key stays.
        If Not ((aint < 48 Or aint > 57) And aint <> 8) Or aint = 13 Then
        Else
            e.KeyChar = ChrW(0)
        End If
        ' Enter opens the typed order number, unless it is zero or blank.
        If e.KeyChar = Chr(13) Then
            If Val(Txtordensita.Text) = 0 Then Exit Sub
            AbrirOrdensitas(Val(Txtordensita.Text))
        End If
    End Sub
    ''' <summary>
    ''' Codes 1 to 3 map to a status text; any other value, 0 included, gives "No definida".
    ''' </summary>
    Function LoStatusOrdenCompraSTR(ByVal alu1 As Integer) As String
        If alu1 = 1 Then
            Return "Sin Aplicar"
        ElseIf alu1 = 2 Then
            Return "Ya Aplicada"
        ElseIf alu1 = 3 Then
            Return "Aplicada parcial"
        Else
            Return "No definida"
        End If
    End Function

    Private Sub cmbdefine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbdefine.SelectedIndexChanged
        If Not cmbdefine.Focused Then Exit Sub
        mostrardetallito()
    End Sub
    ''' <summary>
    ''' Both panels are hidden first, so at most one shows; the credit panel is moved onto the cash
    ''' panel's spot. Focus moves only into an enabled panel.
    ''' </summary>
    Sub mostrardetallito()
        pnlcash.Visible = False
        pnlcredit.Visible = False

        If cmbdefine.Text = "Contado" Then
            pnlcash.Visible = True
            If pnlcash.Enabled Then cmbmedio.Focus()
        ElseIf cmbdefine.Text = "Crédito" Then
            pnlcredit.Visible = True
            pnlcredit.Location = pnlcash.Location
            If pnlcredit.Enabled Then nudays.Focus()
        End If
    End Sub

    Private Sub Cmbempaque_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmbempaque.SelectedIndexChanged
        If Not Cmbempaque.Focused Then Exit Sub
        If Cmbempaque.Text = "N/A" Then Exit Sub
        ' Tag keeps the base unit cost, taken from the cost box the first time and falling back to
        ' 0, so switching packages never compounds the price.
        If Not IsNumeric(txtcosto.Tag) Then txtcosto.Tag = txtcosto.Text
        If Not IsNumeric(txtcosto.Tag) Then txtcosto.Tag = 0
        ' Same unit gives the base cost; otherwise base times package quantity, e.g. Tag 2.5 with
        ' quantity 12 gives 30.
        If Cmbempaque.Text = CmbUni.Text Then
            txtcosto.Text = CDbl(txtcosto.Tag)
        Else
            txtcosto.Text = CDbl(txtcosto.Tag) * CDbl(lblqtyempaque.Text)
        End If
    End Sub

    ''' <summary>
    ''' Runs only while saving is enabled. Columns read: 0 quantity, 1 code, 2 concept, 3 tax, 4
    ''' package, 5 cost, 7 unit, 8 type (1 means service), 12 currency. An invalid slrow throws and
    ''' is reported.
    ''' </summary>
    Private Sub TlEditProd_Click(sender As Object, e As EventArgs) Handles TlEditProd.Click
        If Not tlsave.Enabled Then Exit Sub
        If db1.Rows.Count = 0 Then Exit Sub
        Try
            Dim serpro As String = db1.Item(1, slrow).Value
            txtsearch.Text = serpro

            If Val(db1.Item(8, slrow).Value) = 1 Then
                Cmbtipoproducto.Text = "Servicios"
                shiwchopcion()
                If lblsearch.Text = "" Then
                    chkexiste.CheckState = CheckState.Unchecked
                Else
                    BuscarPorServiciosOC(txtsearch.Text)
                End If
            Else
                Cmbtipoproducto.Text = "Productos"
                shiwchopcion()
                BuscarPorProductosOC(txtsearch.Text)
                If chkexiste.CheckState = CheckState.Unchecked Then chkexiste.CheckState = CheckState.Checked
            End If

            Dim cantidad As Double = 0
            If IsNumeric(db1.Item(0, slrow).Value) Then cantidad = db1.Item(0, slrow).Value
            ' Currency is restored from the row only when it is the sole line.
            If db1.RowCount = 1 Then
                cmbtipomenda.Text = DevMonedaSTR(CInt(Val(db1.Item(12, slrow).Value)))
            End If
            ' Row values fill the fields only when the search left the concept empty.
            If txtconcepto.Text = "" Then
                txtsearch.Text = lblsearch.Text
                txtconcepto.Text = db1.Item(2, slrow).Value
                pxiva.Text = db1.Item(3, slrow).Value
                Cmbempaque.Text = db1.Item(4, slrow).Value
                txtcosto.Text = db1.Item(5, slrow).Value
                CmbUni.Text = db1.Item(7, slrow).Value
            End If
            txtcant.Text = cantidad

            txtsearch.Text = serpro
            lblsearch.Text = serpro
            ' The row leaves the grid before totals are recomputed, so the edited line is out of
            ' the order until it is added again.
            db1.Rows.RemoveAt(slrow)
            SumaOrden()
        Catch ex As Exception
            MsgBox("No se pudo editar la línea seleccionada: " & ex.Message, MsgBoxStyle.Critical, "Error al editar")
        End Try
    End Sub
End Class
