Partial Public Class MediciosyProf
    Private Sub MediciosyProf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On load, the list gets every row and column of medicosprof.
        LlenarListado(db1, "select * from medicosprof")
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        ' Runs on each text change with the full current text, even when it is empty.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
