' Drives the employee list grid and the check boxes that switch numeric fields on and off. A
' double-click or the Enter key on a non-empty grid calls laccion1. laccion1 loads the employee in
' row Slrow through FindEmploy and shows the second tab. The KeyUp handler keeps Slrow in step
' with the current row. Each check box enables its paired numeric field, and unchecking it
' disables the field and sets it to zero.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Windows.Forms

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    Private Sub db1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles db1.DoubleClick
        If db1.Rows.Count = 0 Then Exit Sub
        laccion1()

    End Sub

    Private Sub db1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then Exit Sub
        ' Slrow is the row index that laccion1 reads, so releasing an arrow key moves the
        ' selection it will use.
        Slrow = db1.CurrentRow.Index
    End Sub

    Private Sub db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles db1.KeyPress
        ' Chr(13) is Enter, and any other key leaves without doing anything.
        If e.KeyChar = Chr(13) Then
            If db1.Rows.Count = 0 Then Exit Sub
            laccion1()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub laccion1()
        ' Loading is refused while the save button is enabled or while the status label reads
        ' "Preparando Recibo".
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        ' Column 0 of row Slrow supplies the key passed to FindEmploy, and tab index 1 is shown
        ' afterwards.
        FindEmploy(CStr(db1.Item(0, Slrow).Value))
        TabControl1.SelectTab(1)
    End Sub

    Private Sub che3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdiasfer.CheckedChanged
        If chkdiasfer.CheckState = CheckState.Checked Then
            ndiasferi.Enabled = True
        Else
            ndiasferi.Enabled = False
            ' Unchecking also resets the value to 0, so a disabled field never keeps an old count.
            ndiasferi.Value = 0
        End If
    End Sub

    Private Sub che4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdiasbonoa.CheckedChanged
        If chkdiasbonoa.CheckState = CheckState.Checked Then
            ndiasbonoA.Enabled = True
        Else
            ndiasbonoA.Enabled = False
            ndiasbonoA.Value = 0
        End If
    End Sub

    Private Sub che5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhorasbonoa.CheckedChanged
        If chkhorasbonoa.CheckState = CheckState.Checked Then
            nhorasbonoA.Enabled = True
        Else
            nhorasbonoA.Enabled = False
            nhorasbonoA.Value = 0
        End If
    End Sub

    Private Sub chk7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdiasfalta.CheckedChanged
        If chkdiasfalta.CheckState = CheckState.Checked Then
            ndiasfaltados.Enabled = True
        Else
            ndiasfaltados.Enabled = False
            ndiasfaltados.Value = 0
        End If
    End Sub

    Private Sub chk8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhorasfalta.CheckedChanged
        If chkhorasfalta.CheckState = CheckState.Checked Then
            nhorasfaltadas.Enabled = True
        Else
            nhorasfaltadas.Enabled = False
            nhorasfaltadas.Value = 0
        End If
    End Sub


End Class
