Partial Public Class RetenidoISLR
    Private Sub RetenidoISLR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        ' Unlike the list in RetencionesByGet, this shows every FCT sale, including those already
        ' in preten, and adds the customer's RIF as its own column.
        LlenarListado(db1, "select fpedid as Pedido, fnumero as Numero, fdate as Fecha, fclienten as Cliente, fclienterif as RIF, ftotal as Total from ventas where ftipo='FCT' order by fdate desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
