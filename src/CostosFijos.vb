Partial Public Class CostosFijos
    Private Sub CostosFijos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select * from costosfijos")
        ' Applies any text already in the search box to the freshly loaded list.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
