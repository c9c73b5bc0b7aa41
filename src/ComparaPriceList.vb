Partial Public Class ComparaPriceList
    Private Sub ComparaPriceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select pcode as Codigo, pdescribe as Descripcion, pcosto as Costo, pventa1 as Precio1, pventa2 as Precio2, pventa3 as Precio3, pventa4 as Precio4, pventa5 as Precio5 from productos order by pdescribe")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
