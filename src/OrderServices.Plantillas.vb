' Keeps a list of order-service templates, each a name plus up to ten fields, in the dbplant grid,
' and stores them one per line in the caret-delimited file CrPlant.Dx2 in the OrServ folder.
' AbrirPlantillaX rebuilds the grid and both name combos from that file, and GuardarPlantillaX
' writes every grid row back, so each change edits the grid, saves it, then reloads it. The new,
' edit, delete, cancel and save toolbar handlers switch button states and the read-only state of
' txtrp1-8, and siotronuevo tells save whether to add or update. LLenarelTipoorden and
' LLenarelTipoordenParametro copy one template's first eight fields into labels or text boxes.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.WebRequestMethods
Imports MySql.Data.MySqlClient

Partial Public Class OrderServices
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save mode: 0 adds a new row after a duplicate-name check, 1 updates the row whose name
    ''' matches tlcmbbox. Save and delete set it back to 0, but cancel leaves it unchanged.
    ''' </summary>
    Dim siotronuevo As Integer

    ''' <summary>
    ''' Clears the labels first, so an unmatched name leaves all eight blank. The first row whose
    ''' name matches exactly fills them from columns 1-8, and columns 9 and 10 are not shown.
    ''' </summary>
    Public Sub LLenarelTipoorden(ntipo As String)
        ClearTextos()
        For L = 0 To dbplant.Rows.Count - 1
            If ntipo = dbplant.Item(CInt(0), CInt(L)).Value Then
                lble1.Text = dbplant.Item(CInt(1), CInt(L)).Value
                lble2.Text = dbplant.Item(CInt(2), CInt(L)).Value
                lble3.Text = dbplant.Item(CInt(3), CInt(L)).Value
                lble4.Text = dbplant.Item(CInt(4), CInt(L)).Value
                lble5.Text = dbplant.Item(CInt(5), CInt(L)).Value
                lble6.Text = dbplant.Item(CInt(6), CInt(L)).Value
                lble7.Text = dbplant.Item(CInt(7), CInt(L)).Value
                lble8.Text = dbplant.Item(CInt(8), CInt(L)).Value
                Exit For
            End If
        Next
    End Sub
    Public Sub ClearTextos()
        lble1.Text = ""
        lble2.Text = ""
        lble3.Text = ""
        lble4.Text = ""
        lble5.Text = ""
        lble6.Text = ""
        lble7.Text = ""
        lble8.Text = ""
    End Sub
    Public Sub ClearOrden()
        txte1.Text = ""
        txte2.Text = ""
        txte3.Text = ""
        txte4.Text = ""
        txte5.Text = ""
        txte6.Text = ""
        txte7.Text = ""
        txte8.Text = ""
    End Sub
    Public Sub ClearLaOrdenParametro()
        txtrp1.Text = ""
        txtrp2.Text = ""
        txtrp3.Text = ""
        txtrp4.Text = ""
        txtrp5.Text = ""
        txtrp6.Text = ""
        txtrp7.Text = ""
        txtrp8.Text = ""
    End Sub
    ''' <summary>
    ''' Returns False when the write fails, and both callers then stop before showing success or
    ''' reloading.
    ''' </summary>
    Private Function GuardarPlantillaX() As Boolean
        Dim pRuta As String = RutaMain.ToString & EmpFolder & "OrServ\"
        If My.Computer.FileSystem.DirectoryExists(pRuta) = False Then
            My.Computer.FileSystem.CreateDirectory(pRuta)
        End If
        Dim pArchivotxt As String = pRuta & "CrPlant.Dx2"
        Try
            ' File number 1 is also used by AbrirPlantillaX, so each path closes it before
            ' returning, including the error path.
            FileOpen(1, pArchivotxt, OpenMode.Output)
            For I = 0 To dbplant.Rows.Count - 1
                Dim ntx As String = ""
                For J = 0 To dbplant.ColumnCount - 1
                    ' Every cell is followed by "^", so an 11-column row {"A","x", nine empty
                    ' cells} is written as "*A^x" and then ten carets.
                    ntx &= dbplant.Item(CInt(J), CInt(I)).Value & "^"
                Next
                PrintLine(CInt(1), "*" & ntx)
            Next
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Guardando Ordenes de Servicio")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Columns and rows are rebuilt from scratch on every call, so calling it after a save discards
    ''' the in-memory grid and replaces it with what the file now holds.
    ''' </summary>
    Private Function AbrirPlantillaX() As Boolean
        Dim pRuta As String = RutaMain.ToString & EmpFolder & "OrServ\"
        dbplant.Columns.Clear()
        dbplant.Columns.Add(CStr(0), "Nombre")
        dbplant.Columns.Add(CStr(1), "Campo")
        dbplant.Columns.Add(CStr(2), "Campo")
        dbplant.Columns.Add(CStr(3), "Campo")
        dbplant.Columns.Add(CStr(4), "Campo")
        dbplant.Columns.Add(CStr(5), "Campo")
        dbplant.Columns.Add(CStr(6), "Campo")
        dbplant.Columns.Add(CStr(7), "Campo")
        dbplant.Columns.Add(CStr(8), "Campo")
        dbplant.Columns.Add(CStr(9), "Campo")
        dbplant.Columns.Add(CStr(10), "Campo")
        dbplant.Rows.Clear()
        cmbtipoorden.Items.Clear()
        tlcmbbox.Items.Clear()
        If My.Computer.FileSystem.DirectoryExists(pRuta) = False Then
            My.Computer.FileSystem.CreateDirectory(pRuta)
        End If
        Dim pArchivotxt As String = pRuta & "CrPlant.Dx2"
        If My.Computer.FileSystem.FileExists(pArchivotxt) = False Then
            ' If the file is still missing after HagaelPerfil, the method returns False and leaves
            ' the grid and combos empty.
            HagaelPerfil()
        End If
        If My.Computer.FileSystem.FileExists(pArchivotxt) = False Then
            Return False
        Else
            Try
                FileOpen(1, pArchivotxt, OpenMode.Input)
                Do While Not EOF(1)
                    Dim rText As String = LineInput(1)
                    ' Lines without a leading "*" are skipped.
                    If Strings.Left(rText, 1) = "*" Then
                        ' Mid from position 2 drops the "*". Ten carets of padding guarantee
                        ' indexes 0-10 exist even for short lines. For example, "*A^x" becomes
                        ' "A^x" plus ten carets, which splits into 12 parts, and extra parts are
                        ' ignored.
                        Dim arrCampos As String() = Split(Mid(rText & "^^^^^^^^^^", 2), "^")
                        ' Rows with an empty name are not loaded, so no loaded template has an
                        ' empty name.
                        If arrCampos(CInt(0)) <> "" Then
                            cmbtipoorden.Items.Add(arrCampos(CInt(0)))
                            tlcmbbox.Items.Add(arrCampos(CInt(0)))
                            dbplant.Rows.Add(New String() {arrCampos(0), arrCampos(1), arrCampos(2), arrCampos(3), arrCampos(4), arrCampos(5), arrCampos(6), arrCampos(7), arrCampos(8), arrCampos(9), arrCampos(10)})
                        End If
                    End If
                Loop
                FileClose(1)
                Return True
            Catch ex As Exception
                ' Read errors are not reported. Rows added before the error stay in the grid and
                ' the result is False.
                FileClose(1)
                Return False
            End Try
        End If
    End Function

    Private Sub tlcmbbox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlcmbbox.SelectedIndexChanged
        ' The focus check means only a user's selection fills the fields. Selection changes while
        ' the combo is unfocused, such as when AbrirPlantillaX clears its items, are ignored.
        If tlcmbbox.Focused = False Then Exit Sub
        LLenarelTipoordenParametro(tlcmbbox.Text)
    End Sub
    ''' <summary>
    ''' Works like LLenarelTipoorden but fills the editable text boxes. Called with an empty name,
    ''' it just clears them, because empty names are never loaded.
    ''' </summary>
    Public Sub LLenarelTipoordenParametro(ntipo As String)
        ClearLaOrdenParametro()
        For L = 0 To dbplant.Rows.Count - 1
            If ntipo = dbplant.Item(CInt(0), CInt(L)).Value Then
                txtrp1.Text = dbplant.Item(CInt(1), CInt(L)).Value
                txtrp2.Text = dbplant.Item(CInt(2), CInt(L)).Value
                txtrp3.Text = dbplant.Item(CInt(3), CInt(L)).Value
                txtrp4.Text = dbplant.Item(CInt(4), CInt(L)).Value
                txtrp5.Text = dbplant.Item(CInt(5), CInt(L)).Value
                txtrp6.Text = dbplant.Item(CInt(6), CInt(L)).Value
                txtrp7.Text = dbplant.Item(CInt(7), CInt(L)).Value
                txtrp8.Text = dbplant.Item(CInt(8), CInt(L)).Value
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a new template. The name combo stays enabled and blank so a new name can be typed,
    ''' and siotronuevo 0 makes save add a row.
    ''' </summary>
    Private Sub ToolStripButton9_Click_1(sender As Object, e As EventArgs) Handles tlnewpr.Click
        If tlsave.Enabled = True Then Exit Sub
        LockOtres(False)
        tlnewpr.Enabled = False
        tlkillpr.Enabled = False
        tleditpr.Enabled = False
        tlsavepr.Enabled = True
        tlcancelpr.Enabled = True
        ClearLaOrdenParametro()
        TableLayoutPanel2.Enabled = False
        siotronuevo = 0
        tlcmbbox.Text = ""
        tlcmbbox.Focus()
    End Sub
    ''' <summary>
    ''' Starts editing the selected template. The name combo is disabled so save updates the same
    ''' row that was loaded into the fields.
    ''' </summary>
    Private Sub ToolStripButton10_Click_1(sender As Object, e As EventArgs) Handles tleditpr.Click
        If tlsave.Enabled = True Then Exit Sub
        If tlcmbbox.Text = "" Then Exit Sub
        LockOtres(False)
        tlnewpr.Enabled = False
        tlkillpr.Enabled = False
        tleditpr.Enabled = False
        tlsavepr.Enabled = True
        tlcancelpr.Enabled = True
        TableLayoutPanel2.Enabled = False
        tlcmbbox.Enabled = False
        siotronuevo = 1
        txtrp1.Focus()
    End Sub
    ''' <summary>
    ''' Deletes the first template whose name matches ignoring case, then saves and reloads. If none
    ''' matches, the unchanged grid is still saved and success is still shown.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles tlkillpr.Click
        If tlsave.Enabled = True Then Exit Sub
        If dbplant.Rows.Count = 0 Then Exit Sub
        If tlcmbbox.Text = "" Then Exit Sub
        Dim nResp As Short = MsgBox("¿Desea Eliminar el Formato " & tlcmbbox.Text.ToUpper & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar formato de plantilla")
        If nResp = vbNo Then Exit Sub
        For I = 0 To dbplant.Rows.Count - 1
            If tlcmbbox.Text.ToUpper = UCase(dbplant.Item(CInt(0), CInt(I)).Value) Then
                ' The last remaining row is removed with Rows.Clear, and any other row by its
                ' index.
                If dbplant.RowCount = 1 Then
                    dbplant.Rows.Clear()
                Else
                    dbplant.Rows.RemoveAt(I)
                End If
                ' The loop must stop here, because the row count dropped and later indexes would
                ' be off by one.
                Exit For
            End If
        Next
        If GuardarPlantillaX() = False Then Exit Sub
        MsgBox("¡Cambios Satisfactorios!", MsgBoxStyle.Information, "Cambios procesados")
        LockOtres(True)
        AbrirPlantillaX()
        tlnewpr.Enabled = True
        tlkillpr.Enabled = True
        tleditpr.Enabled = True
        tlsavepr.Enabled = False
        TableLayoutPanel2.Enabled = True
        tlcancelpr.Enabled = False
        ' With the name blanked, the following call clears all eight text boxes.
        tlcmbbox.Text = ""
        LLenarelTipoordenParametro(tlcmbbox.Text)
        siotronuevo = 0
    End Sub
    ''' <summary>
    ''' Discards unsaved edits by reloading the fields from the grid for the current name, then
    ''' relocks them.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles tlcancelpr.Click
        LockOtres(True)
        tlnewpr.Enabled = True
        tlkillpr.Enabled = True
        tleditpr.Enabled = True
        tlsavepr.Enabled = False
        tlcancelpr.Enabled = False
        tlcmbbox.Enabled = True
        LLenarelTipoordenParametro(tlcmbbox.Text)
        TableLayoutPanel2.Enabled = True
    End Sub
    ''' <summary>
    ''' True makes the eight fields read-only and False unlocks them for editing.
    ''' </summary>
    Public Sub LockOtres(nbool As Boolean)
        txtrp1.ReadOnly = nbool
        txtrp2.ReadOnly = nbool
        txtrp3.ReadOnly = nbool
        txtrp4.ReadOnly = nbool
        txtrp5.ReadOnly = nbool
        txtrp6.ReadOnly = nbool
        txtrp7.ReadOnly = nbool
        txtrp8.ReadOnly = nbool
    End Sub

    ''' <summary>
    ''' Checks run in order: a name, then a first field, then no caret anywhere. Any failure leaves
    ''' edit mode active.
    ''' </summary>
    Private Sub tlsavepr_Click(sender As Object, e As EventArgs) Handles tlsavepr.Click
        If tlcmbbox.Text = "" Then
            MsgBox("¡Debe definir o seleccionar el Nombre del formato a Crear o Editar!", MsgBoxStyle.Exclamation, "Datos imcompletos")
            Exit Sub
        End If

        If txtrp1.Text = "" Then
            MsgBox("¡Debe definir al menos un campo de la plantilla!", MsgBoxStyle.Exclamation, "Datos imcompletos")
            Exit Sub
        End If
        ' "^" separates the cells in the file, so it cannot appear in the name or the fields.
        If (tlcmbbox.Text & txtrp1.Text & txtrp2.Text & txtrp3.Text & txtrp4.Text & txtrp5.Text & txtrp6.Text & txtrp7.Text & txtrp8.Text).Contains("^") Then
            MsgBox("¡El nombre y los campos no pueden contener el carácter ^!", MsgBoxStyle.Exclamation, "Datos inválidos")
            Exit Sub
        End If
        If siotronuevo = 0 Then
            Dim siestaduplicado As Boolean = False
            For I = 0 To dbplant.Rows.Count - 1
                ' The duplicate check ignores case, so "Motor" is refused when "MOTOR" exists.
                If tlcmbbox.Text.ToUpper = UCase(dbplant.Item(CInt(0), CInt(I)).Value) Then
                    siestaduplicado = True
                    Exit For
                End If
            Next
            If siestaduplicado = True Then
                MessageBox.Show("¡Ya existe ese nombre de plantilla, no puede usar el mismo nombre para una plantilla nueva!", "Plantilla duplicada", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The row gets 11 values to match the 11 columns built by AbrirPlantillaX, and the
            ' last two are empty.
            dbplant.Rows.Add(tlcmbbox.Text, txtrp1.Text, txtrp2.Text, txtrp3.Text, txtrp4.Text, txtrp5.Text, txtrp6.Text, txtrp7.Text, txtrp8.Text, "", "")
        Else
            Dim siencontrado As Boolean = False
            For I = 0 To dbplant.Rows.Count - 1
                ' Updates the first row whose name matches, ignoring case. If none matches, the
                ' user is told and nothing is saved.
                If tlcmbbox.Text.ToUpper = UCase(dbplant.Item(CInt(0), CInt(I)).Value) Then
                    dbplant.Item(CInt(1), CInt(I)).Value = txtrp1.Text
                    dbplant.Item(CInt(2), CInt(I)).Value = txtrp2.Text
                    dbplant.Item(CInt(3), CInt(I)).Value = txtrp3.Text
                    dbplant.Item(CInt(4), CInt(I)).Value = txtrp4.Text
                    dbplant.Item(CInt(5), CInt(I)).Value = txtrp5.Text
                    dbplant.Item(CInt(6), CInt(I)).Value = txtrp6.Text
                    dbplant.Item(CInt(7), CInt(I)).Value = txtrp7.Text
                    dbplant.Item(CInt(8), CInt(I)).Value = txtrp8.Text
                    ' Columns 9 and 10 have no text boxes, so every update blanks them.
                    dbplant.Item(CInt(9), CInt(I)).Value = ""
                    dbplant.Item(CInt(10), CInt(I)).Value = ""
                    siencontrado = True
                    Exit For
                End If
            Next
            If siencontrado = False Then
                MsgBox("¡No existe una plantilla con ese nombre!", MsgBoxStyle.Exclamation, "Plantilla no encontrada")
                Exit Sub
            End If
        End If
        ' If writing fails, the grid keeps the change but the file does not, and the buttons stay
        ' in edit mode.
        If GuardarPlantillaX() = False Then Exit Sub
        MsgBox("¡Cambios Satisfactorios!", MsgBoxStyle.Information, "Cambios procesados")
        LockOtres(True)
        ' Refilling from the in-memory grid before the reload shows the values just saved.
        LLenarelTipoordenParametro(tlcmbbox.Text)
        AbrirPlantillaX()
        tlnewpr.Enabled = True
        tlkillpr.Enabled = True
        tleditpr.Enabled = True
        tlsavepr.Enabled = False
        tlcmbbox.Enabled = True
        TableLayoutPanel2.Enabled = True
        tlcancelpr.Enabled = False
        siotronuevo = 0
    End Sub
End Class
