Partial Public Class RepCempresas
    Private Sub RepCempresas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        ' One row per document type in ventas, with how many documents it has and the sum of their
        ' totals.
        LlenarListado(db1, "select ftipo as Tipo, count(*) as Documentos, sum(ftotal) as Total from ventas group by ftipo")
        ' Reapplies the text in the search box, so a reload keeps the user's current filter.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
