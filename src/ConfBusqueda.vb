''' <summary>
''' Column chooser of the accounts list (Cuenta): the ticked columns stay shown. Cuenta keeps the
''' layout under the prefix it passes in Tag when it closes.
''' </summary>
Partial Public Class ConfBusqueda
    Private Sub ConfBusqueda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lstcolumnas.Items.Clear()
        For Each c As DataGridViewColumn In Cuenta.Db1.Columns
            lstcolumnas.Items.Add(c.HeaderText, c.Visible)
        Next
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        For i As Integer = 0 To lstcolumnas.Items.Count - 1
            Cuenta.Db1.Columns(i).Visible = lstcolumnas.GetItemChecked(i)
        Next
        Close()
    End Sub
End Class
