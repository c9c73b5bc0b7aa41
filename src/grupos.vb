Partial Public Class grupos
    Private Sub grupos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select * from gruposcl")
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub db1_DoubleClick(sender As Object, e As EventArgs) Handles db1.DoubleClick
        If db1.CurrentRow Is Nothing Or Text <> "Seleccionar grupo de clientes para cuentas" Then Exit Sub
        Cuenta.LblCriterioFinal.Tag = Val(db1.CurrentRow.Cells("gid").Value.ToString)
        Cuenta.LblCriterioFinal.Text = db1.CurrentRow.Cells("gnombre").Value.ToString
        Close()
    End Sub
End Class
