Partial Public Class ComprasAnalist
    Private Sub ComprasAnalist_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select buy_codigo as Compra, buy_fecha as Fecha, buy_numerof as Factura, buy_provnombre as Proveedor, buy_total as Total from lista_compras order by buy_fecha desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
