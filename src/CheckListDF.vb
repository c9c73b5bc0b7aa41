''' <summary>
''' Formal duties check list, each item checked against the program's data.
''' </summary>
Partial Public Class CheckListDF
    Private Sub CheckListDF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tabla As New DataTable
        tabla.Columns.Add("Deber")
        tabla.Columns.Add("Estado")
        Dim pendientes As Integer = ListarOrdenesEntregaPorFacturar()
        Dim alterados As New DataGridView
        Dim criticos As Integer = LlenarListado(alterados, "select nfecha from nauditoria where nregistros=-1")
        tabla.Rows.Add("Impresora fiscal configurada en este equipo", If(Pfiscal, "Cumple", "No configurada"))
        tabla.Rows.Add("Órdenes de entrega facturadas", If(pendientes = 0, "Cumple", pendientes & " pendientes"))
        tabla.Rows.Add("Documentos sin alteraciones", If(criticos = 0, "Cumple", criticos & " eventos críticos"))
        tabla.Rows.Add("Día de trabajo iniciado", If(Main.Lblestado.Text = "Iniciado", "Cumple", "Día finalizado"))
        db1.DataSource = tabla
    End Sub
End Class
