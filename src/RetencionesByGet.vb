Partial Public Class RetencionesByGet
    Private Sub RetencionesByGet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        ' Lists only FCT sales whose fnumero is not yet among preten's rt_numero values, newest
        ' first, so a document leaves this list once its withholding is recorded in preten and the
        ' list reloads.
        LlenarListado(db1, "select fpedid as Pedido, fnumero as Numero, fdate as Fecha, fclienten as Cliente, ftotal as Total from ventas where ftipo='FCT' and fnumero not in (select rt_numero from preten) order by fdate desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
