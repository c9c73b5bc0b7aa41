Partial Public Class Ajlistados
    Private Sub Ajlistados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lists each product's code, description, stock and adjusted total, ordered by
        ' description.
        LlenarListado(db1, "select pcode as Codigo, pdescribe as Descripcion, pexiste as Existencia, pajustadox as Ajustado from productos order by pdescribe")
        ' The search text is applied at load as well as on each change.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
