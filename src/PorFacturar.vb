Partial Public Class PorFacturar
    Private Sub PorFacturar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        ' Lists the NTE sales whose fncd is empty, null or "0", oldest first, then reapplies the
        ' search box so a reload keeps the current filter.
        LlenarListado(db1, "select fpedid as Pedido, fnumero as Numero, fdate as Fecha, fclienten as Cliente, ftotal as Total from ventas where ftipo='NTE' and (fncd='' or fncd is null or fncd='0') order by fdate")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
