Partial Public Class EmpresasFilialesMain
    Private Sub EmpresasFilialesMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select * from efilial")
        ' The search text is applied right after loading, so any text already in the box filters
        ' the new rows.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        ' Each edit refilters db1 using the whole current text of the box.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
