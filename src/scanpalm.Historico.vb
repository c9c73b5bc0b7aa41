' Lets the user pick a saved history from the dbhistorico grid and load it, and guards deletion of
' the collection files. Releasing a key or the mouse on the grid puts the row's file name in
' lblnamehist and enables tlmostrarhis, whose click passes that name to AbrirHistoricos and sets
' itishistoric from the result. Deletion needs items in list1, an empty db1 and a confirmation.
Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form

    Private Sub dbhistorico_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dbhistorico.KeyUp
        hacer()
    End Sub
    ''' <summary>
    ''' Selection is ignored while either tlaplicar or tlstar is enabled.
    ''' </summary>
    Private Sub hacer()
        If dbhistorico.Rows.Count = 0 Then Exit Sub
        If tlaplicar.Enabled = True Then Exit Sub
        If tlstar.Enabled = True Then Exit Sub
        ' The show handler later reads column 0 of this same row for its caption.
        slrow = dbhistorico.CurrentRow.Index
        lblnamehist.Text = dbhistorico.Item(3, slrow).Value
        tlmostrarhis.Enabled = True
    End Sub

    Private Sub dbhistorico_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dbhistorico.MouseUp
        hacer()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlmostrarhis.Click
        ' An empty label and the "Sin Archivo" placeholder both mean no row is selected.
        If lblnamehist.Text = "" Or lblnamehist.Text = "Sin Archivo" Then Exit Sub

        If AbrirHistoricos(lblnamehist.Text) Then
            lblfuncion.Text = "Historico Aplicado del " & dbhistorico.Item(0, slrow).Value
            TabControl1.SelectTab(0)
            itishistoric = True
        Else
            MsgBox("¡No existe el archivo con la información!", 48, "Error de archivo")
            itishistoric = False
        End If
        ' This reset runs on success and on failure, so a row must be picked again before the next
        ' load.
        lblnamehist.Text = "Sin Archivo"
        tlmostrarhis.Enabled = False
    End Sub
    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        dondememeti = 3
    End Sub

    Private Sub EliminarLosArchivosDeRecolectaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarLosArchivosDeRecolectaToolStripMenuItem.Click
        If list1.Items.Count < 1 Then Exit Sub
        If db1.Rows.Count > 0 Then MsgBox("¡No puede eliminar los archivos si estan siendo procesados!", 48, "Archivos en Uso") : Exit Sub
        ' Style 36 is a Yes/No box with a question icon; 7 is the No answer.
        Dim eligemenu As Int16 = MsgBox("¿Desea Eliminar los archivos de recolección de Datos actuales?", 36, "Eliminar archivos de recolección")
        If eligemenu = 7 Then Exit Sub
        If eliminarFilketos() = True Then MsgBox("¡Eliminados los archivos de recolección de datos!", 64, "Proceso completado")

    End Sub

End Class
