Partial Public Class AvancedDB
    Private Sub AvancedDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lists the current schema's tables from information_schema. For InnoDB, table_rows is an
        ' estimate, and KB is data plus index bytes divided by 1024.
        LlenarListado(db1, "select table_name as Tabla, table_rows as Filas, round((data_length+index_length)/1024) as KB from information_schema.tables where table_schema=database() order by table_name")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
