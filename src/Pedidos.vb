Partial Public Class Pedidos
    Private Sub Pedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        LlenarListado(db1, "select jid as Pedido, jfecha as Fecha, jnCliente as Cliente, jrif1 as RIF, jtotal as Total, jstatus as Estado from listadopedidos order by jid desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
