Partial Public Class grupos
    Private Sub grupos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        LlenarListado(db1, "select * from gruposcl")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
