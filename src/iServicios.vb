Partial Public Class iServicios
    Private Sub iServicios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select scode as Codigo, sdescribe as Descripcion, sventa1 as Precio from servicios order by sdescribe")
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
